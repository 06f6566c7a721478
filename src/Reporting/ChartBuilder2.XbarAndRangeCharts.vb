' Builds the two halves of an X-bar control chart display: the subgroup-mean chart and its
' companion range or standard-deviation chart. Each method fills ten plot-line series from
' XbarTypeArray entries up to obscount and from the per-segment values in _parameters. It then
' hands those series, the axis labels and the shared drawing state (_panel, _panelObjects,
' _exportFormat, cell order) to ChartPresets.EditQcPlot. Both methods overwrite the shared fields
' _index, _firstRow and _groupCount, so whichever runs last leaves its values there. Failures
' reach the caller only through _errorMessage.
Imports System.Math

Namespace Reporting
    Friend NotInheritable Partial Class ChartBuilder2

        ''' <summary>
        ''' Plots each subgroup's raw values, mean, limits, sigma zones and centre, a two-point
        ''' trend line and optional target and spec lines, then draws them with no run rules;
        ''' nothing is drawn when there are no observations.
        ''' </summary>
        Private Sub BuildXbarChart()

            If _parameters.obscount < 1 Then Exit Sub
            Dim i As Integer
            Dim labls As New LegendStructures.LabelSubstitutesType
            ' Series roles used below: 0 raw values, 1 means, 2 centre, 3 trend, 4 primary limits,
            ' 5 secondary limits, 9 target and spec, and three consecutive slots starting at
            ' PointSymbolSix for the zones.
            Dim x(9) As ChartPresets.QCPlotLineDataType
            Dim lineIndex As ChartPresets.PlotLineIndex
            Try
                For i = 0 To 9
                    x(i).InitializeGroups(1)
                Next

                ' Group numbers handed to EditQcPlot; the range chart uses 80 and 81 instead.
                Dim FirstGroup As Integer = 64
                Dim LastGroup As Integer = 65

                'Plot Observed Data
                For _index = 1 To _parameters.obscount
                    ' _index is a class field, not a local, so after the outer loop it holds
                    ' obscount + 1; every raw value of the subgroup goes into series 0 at the
                    ' subgroup's x position.
                    For k As Integer = 1 To XbarTypeArray(_index).NumRawData
                        ChartPresets.AddDataPoint(_index, XbarTypeArray(_index).RawData(k), x(0).Groups(1))
                    Next k

                    ' -1.7E+308 fills the two unused value slots. The Boolean is always True when
                    ' primary limits are off, otherwise True only when the mean lies strictly
                    ' outside XPriLimits, e.g. limits 7..13 flag 13.5 but not 13.
                    If _parameters.PrimaryFlag = 0 Then
                        ChartPresets.AddDataPointWithLabels(_index, XbarTypeArray(_index).xbar, -1.7E+308, -1.7E+308, True, x(1).Groups(1), XbarTypeArray(_index).Xruns, _rowLabels(_index), _columnLabels(_index))
                    Else
                        ChartPresets.AddDataPointWithLabels(_index, XbarTypeArray(_index).xbar, -1.7E+308, -1.7E+308, XbarTypeArray(_index).xbar > XbarTypeArray(_index).XPriLimits.Upper _
                             Or XbarTypeArray(_index).xbar < XbarTypeArray(_index).XPriLimits.Lower, x(1).Groups(1), XbarTypeArray(_index).Xruns, _rowLabels(_index), _columnLabels(_index))
                    End If

                    ' PrimaryFlag and SecondaryFlag act as Booleans here, so any nonzero value
                    ' adds that subgroup's limit pair to series 4 or 5.
                    If _parameters.PrimaryFlag Then ChartPresets.AddDataPoint(_index, XbarTypeArray(_index).XPriLimits.Lower, XbarTypeArray(_index).XPriLimits.Upper, x(4).Groups(1))
                    If _parameters.SecondaryFlag Then ChartPresets.AddDataPoint(_index, XbarTypeArray(_index).XSecLimits.Lower, XbarTypeArray(_index).XSecLimits.Upper, x(5).Groups(1))
                    ' lim is the distance from centre to upper limit divided by PrimaryMult; with
                    ' centre 10, upper 13 and PrimaryMult 3, lim is 1, so mult 3, 2, 1 add bands
                    ' 7..13, 8..12 and 9..11 to the three zone slots in that order.
                    lineIndex = ChartPresets.PlotLineIndex.PointSymbolSix
                    For mult As Integer = 3 To 1 Step -1
                        Dim lim As Double
                        ' A PrimaryMult of zero or less sets lim to 0, collapsing all three bands
                        ' onto the centre value rather than dividing by it.
                        If _parameters.PrimaryMult > 0 Then
                            ' Per-segment arrays are indexed by Abs(Segment), so a negative
                            ' segment number reads the same values as its positive counterpart.
                            lim = (XbarTypeArray(_index).XPriLimits.Upper - _parameters.XCenter(Abs(XbarTypeArray(_index).Segment))) / _parameters.PrimaryMult
                        Else
                            lim = 0
                        End If
                        Dim upperZone As Double = _parameters.XCenter(Abs(XbarTypeArray(_index).Segment)) + lim * mult
                        Dim lowerZone As Double = _parameters.XCenter(Abs(XbarTypeArray(_index).Segment)) + lim * (-mult)
                        ChartPresets.AddDataPoint(_index, lowerZone, upperZone, x(lineIndex).Groups(1))
                        lineIndex += 1
                    Next mult
                    ChartPresets.AddDataPoint(_index, _parameters.XCenter(Abs(XbarTypeArray(_index).Segment)), x(2).Groups(1))
                Next

                ' Picks the trend line's start and end rows from the calculation method:
                ' FirstLastN and case 3 read ChartRows (case 3 with Last 50 and N 20 gives
                ' 30..50), cases 4 and 5 take the Row of the first and last subgroup. A method
                ' matching no case leaves both fields as an earlier call set them.
                Select Case _parameters.CalcRows.Method
                    Case Is = CalcRowType.CalcMethods.All
                        _firstRow = 1
                        _groupCount = _parameters.obscount
                    Case Is = CalcRowType.CalcMethods.FirstLastN
                        _firstRow = _parameters.ChartRows.FirstRow
                        _groupCount = _parameters.ChartRows.LastRow
                    Case Is = CalcRowType.CalcMethods.ExcludeSet
                        _firstRow = 1 : _groupCount = _parameters.obscount
                    Case 3
                        _firstRow = _parameters.ChartRows.Last - _parameters.ChartRows.N
                        _groupCount = _parameters.ChartRows.Last
                    Case 4
                        _firstRow = XbarTypeArray(1).Row
                        _groupCount = XbarTypeArray(_parameters.obscount).Row
                    Case 5
                        _firstRow = XbarTypeArray(1).Row
                        _groupCount = XbarTypeArray(_parameters.obscount).Row
                End Select

                'Set Lines
                Dim o(2) As Double
                ' Evaluates axbar + ScaledXBarHigh * row at the two end rows, using the first
                ' subgroup's segment for the start and the last subgroup's for the end; intercept
                ' 5, slope 0.1 and rows 1 and 40 give 5.1 and 9. Only these two points, at x
                ' positions 1 and obscount, form series 3.
                o(1) = _parameters.axbar(Abs(XbarTypeArray(1).Segment)) + _parameters.ScaledXBarHigh(Abs(XbarTypeArray(1).Segment)) * _firstRow
                o(2) = _parameters.axbar(Abs(XbarTypeArray(_parameters.obscount).Segment)) + _parameters.ScaledXBarHigh(Abs(XbarTypeArray(_parameters.obscount).Segment)) * _groupCount
                ChartPresets.AddDataPoint(1, o(1), x(3).Groups(1))
                ChartPresets.AddDataPoint(_parameters.obscount, o(2), x(3).Groups(1))

                'Add Target & Spec Lines
                Dim n(3) As Double
                ' A disabled target or spec value becomes -1.7E+308, the same filler used for
                ' unused point values.
                n(1) = If(_parameters.TargetFlag, _parameters.Target, -1.7E+308)
                n(2) = If(_parameters.LowerSpecFlag, _parameters.LowerSpec, -1.7E+308)
                n(3) = If(_parameters.UpperSpecFlag, _parameters.UpperSpec, -1.7E+308)
                ' Adding identical values at the first and last positions makes each of these
                ' lines span the full chart width.
                ChartPresets.AddDataPoint(1, n(1), n(2), n(3), False, x(9).Groups(1), 0, "")
                ChartPresets.AddDataPoint(_parameters.obscount, n(1), n(2), n(3), False, x(9).Groups(1), 0, "")

                'Labels
                labls.LabelY = StringTable.ReadString(1018473)
                ' The x axis takes the selected label variable's category name when LabelVar is
                ' positive, otherwise a fixed sample-number string.
                If _parameters.LabelVar > 0 Then
                    labls.LabelX = _categoryNames(_labelIndex)
                Else
                    labls.LabelX = StringTable.ReadString(85120) 'Sample Number
                End If

                ' The title is the y-axis label with a fixed suffix appended.
                labls.LabelT = labls.LabelY & StringTable.ReadString(233900)
                labls.GroupLabel = StringTable.ReadString(24508)

                labls.LoadVariableInfo(_parameters.LabelVar, 0, 0)

                'Draw Charts
                ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleNone, _parameters.obscount, x, labls, FirstGroup, LastGroup, _cellOrder(_currentIndex), _factorNames, _evaluationCount, _exportFormat, _panelObjects, _panel, 0)
            Catch ex As Exception
                ' Any exception while filling series or drawing is replaced by this chart's
                ' message in _errorMessage.
                _errorMessage = StringTable.ReadString(1018512)
            End Try

        End Sub

        ''' <summary>
        ''' Same layout as BuildXbarChart but plots ranges or standard deviations against the R
        ''' limits and rcenter, adds no target or spec lines, may skip the first subgroup and draws
        ''' with RunRuleFour.
        ''' </summary>
        Private Sub BuildRangeChart()

            If _parameters.obscount < 1 Then Exit Sub
            Dim i As Integer
            Dim labls As New LegendStructures.LabelSubstitutesType
            Dim x(9) As ChartPresets.QCPlotLineDataType
            Dim lineIndex As ChartPresets.PlotLineIndex
            Try
                For i = 0 To 9
                    x(i).InitializeGroups(1)
                Next
                Dim FirstGroup As Integer = 80
                Dim LastGroup As Integer = 81

                ' JustOnePlot is the first subgroup plotted and StartChart goes to EditQcPlot.
                ' With MaxCount above 1 all subgroups are plotted from 1. Otherwise subgroup 1 is
                ' skipped (start 2, StartChart 1) for FirstLastN with CalcRows.FirstRow = 1, for
                ' method 3 when N is at least ChartRows.Last (N 30, Last 25), and for every other
                ' method.
                Dim JustOnePlot As Integer = 0
                Dim StartChart As Integer
                If _parameters.MaxCount > 1 Then
                    StartChart = 0 : JustOnePlot = 1
                Else
                    If _parameters.CalcRows.Method = CalcRowType.CalcMethods.FirstLastN Then
                        If _parameters.CalcRows.FirstRow = 1 Then
                            StartChart = 1 : JustOnePlot = 2
                        Else
                            StartChart = 0 : JustOnePlot = 1
                        End If
                    ElseIf _parameters.CalcRows.Method = 3 Then
                        If _parameters.CalcRows.N >= _parameters.ChartRows.Last Then
                            StartChart = 1 : JustOnePlot = 2
                        Else
                            StartChart = 0 : JustOnePlot = 1
                        End If
                    Else
                        StartChart = 1 : JustOnePlot = 2
                    End If
                End If
                For _index = JustOnePlot To _parameters.obscount

                    ' RangeChart 0 plots Range, any other value plots SD; both use Rprilimits for
                    ' the flag and Rruns for the runs value.
                    If _parameters.RangeChart = 0 Then
                        If _parameters.PrimaryFlag = 0 Then
                            ChartPresets.AddDataPointWithLabels(_index, XbarTypeArray(_index).Range, -1.7E+308, -1.7E+308, True, x(1).Groups(1), XbarTypeArray(_index).Rruns, _rowLabels(_index), _columnLabels(_index))
                        Else
                            ChartPresets.AddDataPointWithLabels(_index, XbarTypeArray(_index).Range, -1.7E+308, -1.7E+308, XbarTypeArray(_index).Range > XbarTypeArray(_index).Rprilimits.Upper _
                                 Or XbarTypeArray(_index).Range < XbarTypeArray(_index).Rprilimits.Lower, x(1).Groups(1), XbarTypeArray(_index).Rruns, _rowLabels(_index), _columnLabels(_index))
                        End If
                    Else
                        If _parameters.PrimaryFlag = 0 Then
                            ChartPresets.AddDataPointWithLabels(_index, XbarTypeArray(_index).SD, -1.7E+308, -1.7E+308, True, x(1).Groups(1), XbarTypeArray(_index).Rruns, _rowLabels(_index), _columnLabels(_index))
                        Else
                            ChartPresets.AddDataPointWithLabels(_index, XbarTypeArray(_index).SD, -1.7E+308, -1.7E+308, XbarTypeArray(_index).SD > XbarTypeArray(_index).Rprilimits.Upper _
                                 Or XbarTypeArray(_index).SD < XbarTypeArray(_index).Rprilimits.Lower, x(1).Groups(1), XbarTypeArray(_index).Rruns, _rowLabels(_index), _columnLabels(_index))
                        End If

                    End If

                    If _parameters.PrimaryFlag Then ChartPresets.AddDataPoint(_index, XbarTypeArray(_index).Rprilimits.Lower, XbarTypeArray(_index).Rprilimits.Upper, x(4).Groups(1))
                    If _parameters.SecondaryFlag Then ChartPresets.AddDataPoint(_index, XbarTypeArray(_index).RSecLimits.Lower, XbarTypeArray(_index).RSecLimits.Upper, x(5).Groups(1))

                    ' Same zone construction as the mean chart, around rcenter and Rprilimits,
                    ' with each bound passed through SpecialFunctions.Add(value, 0) before
                    ' plotting.
                    lineIndex = ChartPresets.PlotLineIndex.PointSymbolSix
                    For mult As Integer = 3 To 1 Step -1

                        Dim p As Double
                        Dim lim As Double
                        Dim lowerZone As Double
                        If _parameters.PrimaryMult > 0 Then
                            lim = (XbarTypeArray(_index).Rprilimits.Upper - _parameters.rcenter(Abs(XbarTypeArray(_index).Segment))) / _parameters.PrimaryMult
                        Else
                            lim = 0
                        End If
                        p = SpecialFunctions.Add(_parameters.rcenter(Abs(XbarTypeArray(_index).Segment)) + lim * mult, 0)
                        lowerZone = SpecialFunctions.Add(_parameters.rcenter(Abs(XbarTypeArray(_index).Segment)) + lim * (-mult), 0)
                        ChartPresets.AddDataPoint(_index, lowerZone, p, x(lineIndex).Groups(1))
                        lineIndex += 1

                    Next mult
                    ChartPresets.AddDataPoint(_index, _parameters.rcenter(Abs(XbarTypeArray(_index).Segment)), x(2).Groups(1))
                Next

                ' Same row selection as the mean chart, so the two charts' trend lines use
                ' matching end rows.
                Select Case _parameters.CalcRows.Method
                    Case Is = CalcRowType.CalcMethods.All
                        _firstRow = 1 : _groupCount = _parameters.obscount
                    Case Is = CalcRowType.CalcMethods.FirstLastN
                        _firstRow = _parameters.ChartRows.FirstRow
                        _groupCount = _parameters.ChartRows.LastRow
                    Case Is = CalcRowType.CalcMethods.ExcludeSet
                        _firstRow = 1 : _groupCount = _parameters.obscount
                    Case 3
                        _firstRow = _parameters.ChartRows.Last - _parameters.ChartRows.N
                        _groupCount = _parameters.ChartRows.Last
                    Case 4
                        _firstRow = XbarTypeArray(1).Row
                        _groupCount = XbarTypeArray(_parameters.obscount).Row
                    Case 5
                        _firstRow = XbarTypeArray(1).Row
                        _groupCount = XbarTypeArray(_parameters.obscount).Row
                End Select

                'Set Lines
                Dim o(2) As Double
                ' The trend line starts at JustOnePlot rather than 1, using that subgroup's
                ' segment, so it begins at the first plotted point.
                o(1) = _parameters.arbar(Abs(XbarTypeArray(JustOnePlot).Segment)) + _parameters.brbar(Abs(XbarTypeArray(JustOnePlot).Segment)) * _firstRow
                o(2) = _parameters.arbar(Abs(XbarTypeArray(_parameters.obscount).Segment)) + _parameters.brbar(Abs(XbarTypeArray(_parameters.obscount).Segment)) * _groupCount

                ChartPresets.AddDataPoint(JustOnePlot, o(1), x(3).Groups(1))
                ChartPresets.AddDataPoint(_parameters.obscount, o(2), x(3).Groups(1))

                'Labels
                If _parameters.RangeChart = 0 Then
                    ' The y label, and through it the title, follows the same RangeChart switch
                    ' that chose Range or SD above.
                    labls.LabelY = StringTable.ReadString(1018809) 'Moving Range Chart
                Else
                    labls.LabelY = StringTable.ReadString(1018834) 'St Dev Chart
                End If
                If _parameters.LabelVar > 0 Then
                    labls.LabelX = _categoryNames(_labelIndex)
                Else
                    labls.LabelX = StringTable.ReadString(85120) 'Sample Number
                End If

                labls.LabelT = labls.LabelY & StringTable.ReadString(233900)
                labls.GroupLabel = StringTable.ReadString(24508)

                labls.LoadVariableInfo(_parameters.LabelVar, 0, 0)

                'Draw Charts
                ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleFour, _parameters.obscount, x, labls, FirstGroup, LastGroup, _cellOrder(_currentIndex), _factorNames, _evaluationCount, _exportFormat, _panelObjects, _panel, StartChart)
            Catch ex As Exception
                ' Sets the range chart's own message, distinct from the one BuildXbarChart sets.
                _errorMessage = StringTable.ReadString(1018893)
            End Try

        End Sub

    End Class
End Namespace
