' Draws a control chart of per-subgroup values on the report panel, and writes subgroup means to
' procedure data storage. PlotControlChart walks every subgroup once and fills slots of a
' ten-element plot-line array with the statistic, center, primary and secondary limits and three
' nested bands. It then adds a two-point trend line and a spec band, and passes the array, labels
' and shared panel state to ChartPresets.EditQcPlot. Class fields such as _decimalPlaces and
' _fontSize double as loop counters, and _firstRow and _iterationCount are set as side results, so
' their values change after these calls. WriteSubgroupRows needs InitializeProcStorage to run
' first, and it stops on _errorMessage, which either path may set on failure.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class XbarChartBuilder2
#Region "Member Variables"

#End Region


#Region "Private Methods"

    ''' <summary>
    ''' Writes a note line to the panel in every case; the chart is drawn only when ShowXBARplot is
    ''' nonzero, and _markerStyle is set to 1 before PlotControlChart runs.
    ''' </summary>
    Private Sub ShowPlotIfRequested()
        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(835609))
        If _chartParams.ShowXBARplot <> 0 Then
            _markerStyle = 1
            PlotControlChart()
        End If
    End Sub

    Private Sub PlotControlChart()

        ' With no subgroups the method returns before any plot line is built, so EditQcPlot is not
        ' called.
        If _chartParams.obscount < 1 Then
            Exit Sub
        End If

        Dim P(9) As ChartPresets.QCPlotLineDataType
        Dim i As Integer
        Dim infmin As Integer
        Dim infmax As Integer

        Dim j As Integer
        Dim attr As LegendStructures.LabelSubstitutesType
        Dim BXBar() As Double
        Dim PRI() As Double
        Dim whichinf As ChartPresets.PlotLineIndex

        Try
            ' Each plot-line slot gets a single group, and every AddDataPoint below writes to
            ' Groups(1) of its slot.
            For i = 0 To 9
                P(i).InitializeGroups(1)
            Next

            infmin = 44
            infmax = 45

            ' _decimalPlaces serves as the subgroup index and as the x coordinate of each point,
            ' so after the loop it holds obscount + 1.
            For _decimalPlaces = 1 To _chartParams.obscount

                ' Slot 1 holds the statistic, which is xbar for ChartType 0 and SSTotal otherwise.
                ' The Boolean argument is True for every point when primary limits are off.
                ' Otherwise it is True only for a value strictly outside XPriLimits: with limits
                ' 4..16, a value of 16 gives False and 16.5 gives True.
                If _chartParams.ChartType = 0 Then
                    If _chartParams.PrimaryFlag = 0 Then
                        ChartPresets.AddDataPointWithLabels(CDbl(_decimalPlaces), _subgroupData(_decimalPlaces).xbar, True, P(1).Groups(1), _
                        _subgroupData(_decimalPlaces).Xruns, _rowLabels(_decimalPlaces), "", _anovaColumnNames(_decimalPlaces))
                    Else
                        ChartPresets.AddDataPointWithLabels(CDbl(_decimalPlaces), _subgroupData(_decimalPlaces).xbar, _subgroupData(_decimalPlaces).xbar >
                        _subgroupData(_decimalPlaces).XPriLimits.Upper Or
                        _subgroupData(_decimalPlaces).xbar <
                        _subgroupData(_decimalPlaces).XPriLimits.Lower, P(1).Groups(1),
                        _subgroupData(_decimalPlaces).Xruns, _rowLabels(_decimalPlaces),
                        "", _anovaColumnNames(_decimalPlaces))
                    End If
                Else
                    If _chartParams.PrimaryFlag = 0 Then
                        ChartPresets.AddDataPointWithLabels(CDbl(_decimalPlaces), _subgroupData(_decimalPlaces).SSTotal, True, P(1).Groups(1), _
                        _subgroupData(_decimalPlaces).Xruns, _rowLabels(_decimalPlaces), "", _anovaColumnNames(_decimalPlaces))
                    Else
                        ChartPresets.AddDataPointWithLabels(CDbl(_decimalPlaces), _subgroupData(_decimalPlaces).SSTotal, _subgroupData(_decimalPlaces).SSTotal >
                        _subgroupData(_decimalPlaces).XPriLimits.Upper Or
                        _subgroupData(_decimalPlaces).SSTotal <
                        _subgroupData(_decimalPlaces).XPriLimits.Lower, P(1).Groups(1),
                        _subgroupData(_decimalPlaces).Xruns, _rowLabels(_decimalPlaces),
                        "", _anovaColumnNames(_decimalPlaces))
                    End If
                End If
                ' Slot 2 is the center line. For ChartType 0 it is the _matrixValues entry at the
                ' subgroup's Segment and column _gridDivisions; for other types it is the
                ' subgroup's EwmaRbar.
                If _chartParams.ChartType = 0 Then
                    ChartPresets.AddDataPoint(_decimalPlaces, _matrixValues(_subgroupData(_decimalPlaces).Segment, _gridDivisions), P(2).Groups(1))

                Else
                    ChartPresets.AddDataPoint(CDbl(_decimalPlaces), _subgroupData(_decimalPlaces).EwmaRbar, P(2).Groups(1))

                End If
                ' Slots 4 and 5 get a lower/upper pair per subgroup, so limits can step between
                ' subgroups; each slot is filled only when its flag is set.
                If _chartParams.PrimaryFlag <> 0 Then
                    ChartPresets.AddDataPoint(CDbl(_decimalPlaces), _subgroupData(_decimalPlaces).XPriLimits.Lower, _subgroupData(_decimalPlaces).XPriLimits.Upper, P(4).Groups(1))
                End If
                If _chartParams.SecondaryFlag <> 0 Then
                    ChartPresets.AddDataPoint(CDbl(_decimalPlaces), _subgroupData(_decimalPlaces).XSecLimits.Lower, _subgroupData(_decimalPlaces).XSecLimits.Upper, P(5).Groups(1))

                End If


                ' whichinf is reset for each subgroup, so the three bands land in the same three
                ' consecutive slots from PointSymbolSix, widest first. Ofs is the
                ' center-to-upper-limit distance divided by PrimaryMult. For example, center 10,
                ' upper 16 and PrimaryMult 3 give Ofs 2 and bands 4..16, 6..14 and 8..12. A
                ' PrimaryMult of zero or less sets Ofs to 0, which collapses every band onto the
                ' center and avoids dividing by zero.
                whichinf = ChartPresets.PlotLineIndex.PointSymbolSix
                For j = 3 To 1 Step -1
                    Dim Ofs As Double
                    Dim Yval As Double, Yval2 As Double

                    If _chartParams.ChartType = 0 Then
                        If _chartParams.PrimaryMult > 0 Then
                            Ofs = (_subgroupData(_decimalPlaces).XPriLimits.Upper - _matrixValues(_subgroupData(_decimalPlaces).Segment, _gridDivisions)) / _chartParams.PrimaryMult
                        Else
                            Ofs = 0
                        End If
                        Yval = _matrixValues(_subgroupData(_decimalPlaces).Segment, _gridDivisions) + Ofs * j
                        Yval2 = _matrixValues(_subgroupData(_decimalPlaces).Segment, _gridDivisions) + Ofs * -j
                    Else
                        If _chartParams.PrimaryMult > 0 Then
                            Ofs = (_subgroupData(_decimalPlaces).XPriLimits.Upper - _subgroupData(_decimalPlaces).EwmaRbar) / _chartParams.PrimaryMult
                        Else
                            Ofs = 0
                        End If
                        Yval = _subgroupData(_decimalPlaces).EwmaRbar + Ofs * j
                        Yval2 = _subgroupData(_decimalPlaces).EwmaRbar + Ofs * -j
                    End If

                    ChartPresets.AddDataPoint(CDbl(_decimalPlaces), Yval2, Yval, P(whichinf).Groups(1))
                    whichinf += 1

                Next
            Next

            ' Methods 0 and 2 span rows 1 to obscount, and methods 4 and 5 use the Row of the
            ' first and last subgroup. Method 3 ends at ChartRows.Last and starts N rows earlier,
            ' so Last 50 and N 20 give 30 to 50. Any other method leaves _firstRow and
            ' _iterationCount unchanged.
            Select Case _chartParams.CalcRows.Method
                Case 0
                    _firstRow = 1
                    _iterationCount = _chartParams.obscount
                Case 1
                    _firstRow = _chartParams.ChartRows.FirstRow
                    _iterationCount = _chartParams.ChartRows.LastRow
                Case 2
                    _firstRow = 1
                    _iterationCount = _chartParams.obscount
                Case 3
                    _firstRow = _chartParams.ChartRows.Last - _chartParams.ChartRows.N
                    _iterationCount = _chartParams.ChartRows.Last
                Case 4
                    _firstRow = _subgroupData(1).Row
                    _iterationCount = _subgroupData(_chartParams.obscount).Row
                Case 5
                    _firstRow = _subgroupData(1).Row
                    _iterationCount = _subgroupData(_chartParams.obscount).Row
            End Select


            ' Slot 3 is a straight line from x=1 to x=obscount. Each end is axbar + ScaledXBarHigh
            ' * row, indexed by the absolute Segment of the first or last subgroup: axbar 5,
            ' ScaledXBarHigh 0.1 and rows 1 and 20 give 5.1 and 7.0.
            ReDim BXBar(2)
            BXBar(1) = _chartParams.axbar(Math.Abs(_subgroupData(1).Segment)) + _chartParams.ScaledXBarHigh(Math.Abs(_subgroupData(1).Segment)) * _firstRow
            BXBar(2) = _chartParams.axbar(Math.Abs(_subgroupData(_chartParams.obscount).Segment)) + _chartParams.ScaledXBarHigh(Math.Abs(_subgroupData(_chartParams.obscount).Segment)) * _iterationCount
            ChartPresets.AddDataPoint(1, BXBar(1), P(3).Groups(1))
            ChartPresets.AddDataPoint(_chartParams.obscount, BXBar(2), P(3).Groups(1))


            ReDim PRI(2)
            ' A spec limit whose flag is zero becomes -1.7E+308, near the most negative Double,
            ' which puts it far below ordinary data. The same pair is added at both ends, so slot
            ' 9 is a flat band.
            PRI(1) = If(Not _chartParams.LowerSpecFlag = 0, _chartParams.LowerSpec, -1.7E+308)
            PRI(2) = If(Not _chartParams.UpperSpecFlag = 0, _chartParams.UpperSpec, -1.7E+308)
            ChartPresets.AddDataPoint(1, PRI(1), PRI(2), P(9).Groups(1))
            ChartPresets.AddDataPoint(_chartParams.obscount, PRI(1), PRI(2), P(9).Groups(1))

            ' A ChartType outside 0 to 3 leaves LabelM and LabelY at their defaults, and LabelT is
            ' always LabelM plus a fixed suffix.
            Select Case _chartParams.ChartType
                Case 0
                    attr.LabelM = StringTable.ReadString(200787)
                    attr.LabelY = StringTable.ReadString(230634)
                Case 1
                    attr.LabelM = StringTable.ReadString(328091)
                    attr.LabelY = StringTable.ReadString(1289892)
                Case 2
                    attr.LabelM = StringTable.ReadString(2922)
                    attr.LabelY = StringTable.ReadString(1280489)
                Case 3
                    attr.LabelM = StringTable.ReadString(42596)
                    attr.LabelY = StringTable.ReadString(949839)
            End Select
            attr.LabelT = attr.LabelM & StringTable.ReadString(233900)
            If _chartParams.LabelVar > 0 Then
                ' The axis label is taken from _labelValues at _lastVarSlot only when a label
                ' variable is set.
                attr.LabelX = _labelValues(_lastVarSlot)
            Else
                attr.LabelX = StringTable.ReadString(525881)

            End If
            attr.GroupLabel = StringTable.ReadString(24508)
            attr.LoadVariableInfo(_chartParams.LabelVar, 0, 0)

            ' All ten slots go to EditQcPlot in one call, including any slot left empty because
            ' its flag was off.
            ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleNine, _chartParams.obscount, P, attr, infmin, infmax, _labelCount, _factorNames, _
                _errorCode, _statusMessage, _panelObjects, _panelForm, 0)

        Catch exception1 As Exception
            ' Any exception while building or drawing the chart becomes a fixed message in
            ' _errorMessage, and the exception details are dropped.
            _errorMessage = StringTable.ReadString(1289913)
        End Try
    End Sub
    ''' <summary>
    ''' Stores each subgroup's xbar at the subgroup's own Row in column 1, whatever the ChartType.
    ''' </summary>
    Private Sub WriteSubgroupRows()
        InitializeProcStorage()
        ' Any message already in _errorMessage stops the write, whether it came from storage setup
        ' or from an earlier step such as PlotControlChart.
        If _errorMessage <> "" Then
            Exit Sub
        End If
        If Not GlobalSettings.CurrentProcDataStorage.Active Then
            Exit Sub
        End If

        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _labelNames(49))
        ' _fontSize is used as the loop index. Every 500th subgroup (500, 1000, ...) the loop
        ' checks for cancellation and appends a progress note with the count.
        For _fontSize = 1 To _chartParams.obscount
            If _fontSize Mod 500 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1019038) & _fontSize)
            End If

            ProcDataHelpers.StoreDouble(_subgroupData(_fontSize).xbar, _subgroupData(_fontSize).Row, 1, 0)
        Next
        ' This last cancel check covers the rows after the last multiple of 500, and it also runs
        ' when obscount is below 500.
        ChartHelpers.PollForCancel()

    End Sub

    Private Sub InitializeProcStorage()
        ' Only index 1 of iVal is set, and it uses the same string as the ChartType 0 LabelM.
        Dim iVal(1) As String
        iVal(1) = StringTable.ReadString(200787)
        GlobalSettings.CurrentProcDataStorage.InitializeStorage({253}, Nothing, 1, "", "", 254, 255, 256, 257, 258, 259, 260, 261, iVal, Nothing, Nothing, _panelObjects, "") 'data rows
        ' Copying FormError into _errorMessage is what lets WriteSubgroupRows stop before storing
        ' anything.
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
            _errorMessage = GlobalSettings.CurrentProcDataStorage.FormError
        End If
    End Sub

    ''' <summary>
    ''' The title is always set. Line1a and Line1b are filled only when a subtitle is present;
    ''' otherwise they keep their earlier values.
    ''' </summary>
    Private Sub SetReportTitles()
        _heInput.Ptt.Title = StringTable.ReadString(908329)
        If _chartParams.ReportSubTitle > "" Then
            _heInput.Ptt.Line1a = StringTable.ReadString(867704)
            _heInput.Ptt.Line1b = _chartParams.ReportSubTitle
        End If
    End Sub
#End Region
End Class

End Namespace
