Namespace Reporting
Partial Friend NotInheritable Class XbarChartBuilder3

    Private Sub WriteNotes()

        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(835609))
        End With

        If _parms.ShowXBARplot Then
            _decimalPlaces = 1
            DrawControlChart()
        End If

    End Sub

    ' build the data for the control chart
    Private Sub DrawControlChart()

        ' Everything below indexes points from 1 to obscount, so with no observations nothing is
        ' drawn.
        If _parms.obscount < 1 Then Exit Sub

        Dim i As Integer
        Dim k As Integer
        Dim sigStep As Integer
        Dim lineIdx As ChartPresets.PlotLineIndex
        Dim PvalCount As Integer
        Dim LabelSub As LegendStructures.LabelSubstitutesType
        Dim XBARplotData() As ChartPresets.QCPlotLineDataType

        Try

            'Dimension for the greatest number of sheets
            ReDim XBARplotData(9)

            ' Every sheet gets a group, so Groups(1) exists even for lines that receive no points.
            For i = 0 To 9
                'make sure every sheet gets at least one group
                XBARplotData(i).InitializeGroups(1)
            Next

            PvalCount = 44
            k = 45

            'Get the data into the array
            For _lineStyle = 1 To _parms.obscount
                ' ChartType 0 plots xbar, and any other value plots SSTotal.
                If _parms.ChartType = 0 Then
                    If _parms.PrimaryFlag = 0 Then
                        Call ChartPresets.AddDataPointWithLabels(CDbl(_lineStyle), _points(_lineStyle).xbar, True, XBARplotData(1).Groups(1), _points(_lineStyle).Xruns, _labelNames(_lineStyle), "", _exportPaths(_lineStyle))
                    Else
                        'if out of control then color the bar
                        Call ChartPresets.AddDataPointWithLabels(CDbl(_lineStyle), _points(_lineStyle).xbar, (_points(_lineStyle).xbar > _points(_lineStyle).XPriLimits.Upper) Or (_points(_lineStyle).xbar < _points(_lineStyle).XPriLimits.Lower), XBARplotData(1).Groups(1), _points(_lineStyle).Xruns, _labelNames(_lineStyle), "", _exportPaths(_lineStyle))
                    End If
                Else
                    'S(xbar)
                    'if out of control then color the bar
                    If (_parms.PrimaryFlag = 0) Then
                        Call ChartPresets.AddDataPointWithLabels(CDbl(_lineStyle), _points(_lineStyle).SSTotal, True, XBARplotData(1).Groups(1), _points(_lineStyle).Xruns, _labelNames(_lineStyle), "", _exportPaths(_lineStyle))
                    Else
                        Call ChartPresets.AddDataPointWithLabels(CDbl(_lineStyle), _points(_lineStyle).SSTotal, (_points(_lineStyle).SSTotal > _points(_lineStyle).XPriLimits.Upper) Or (_points(_lineStyle).SSTotal < _points(_lineStyle).XPriLimits.Lower), XBARplotData(1).Groups(1), _points(_lineStyle).Xruns, _labelNames(_lineStyle), "", _exportPaths(_lineStyle))
                    End If
                End If


                'Set up the "connecting data lines" in the big array
                If _parms.ChartType = 0 Then
                    ' For ChartType 0 the center value comes from _gridValues for the point's
                    ' segment. Otherwise it is the point's EwmaRbar.
                    Call ChartPresets.AddDataPoint(CDbl(_lineStyle), _gridValues(_points(_lineStyle).Segment, _limitColumn), XBARplotData(2).Groups(1))
                Else
                    Call ChartPresets.AddDataPoint(CDbl(_lineStyle), _points(_lineStyle).EwmaRbar, XBARplotData(2).Groups(1))
                End If

                'Finally get the Limit Lines
                If _parms.PrimaryFlag Then
                    ' Any nonzero PrimaryFlag adds the band.
                    Call ChartPresets.AddDataPoint(CDbl(_lineStyle), _points(_lineStyle).XPriLimits.Lower, _points(_lineStyle).XPriLimits.Upper, XBARplotData(4).Groups(1))
                End If
                If _parms.SecondaryFlag Then
                    Call ChartPresets.AddDataPoint(CDbl(_lineStyle), _points(_lineStyle).XSecLimits.Lower, _points(_lineStyle).XSecLimits.Upper, XBARplotData(5).Groups(1))
                End If

                'Do each of the steps for the 3 sigma lines
                lineIdx = ChartPresets.PlotLineIndex.PointSymbolSix
                ' Counting down from 3 means the first index, PointSymbolSix, gets the widest
                ' band. The next two indices get the 2 and 1 sigma bands, and all three must stay
                ' inside the 0 to 9 range of XBARplotData.
                For sigStep = 3 To 1 Step -1
                    Dim sigConv As Double

                    If _parms.ChartType = 0 Then
                        'Get the multiplier items
                        If _parms.PrimaryMult > 0 Then
                            ' One sigma is the gap from the center to the primary upper limit
                            ' divided by PrimaryMult. For example, upper 13, center 10 and
                            ' PrimaryMult 3 give 1, so the bands run 7 to 13, 8 to 12 and 9 to 11.
                            sigConv = (_points(_lineStyle).XPriLimits.Upper - _gridValues(_points(_lineStyle).Segment, _limitColumn)) / _parms.PrimaryMult
                        Else
                            ' A PrimaryMult of zero or less collapses every band onto the center
                            ' line rather than dividing by it.
                            sigConv = 0
                        End If

                        Call ChartPresets.AddDataPoint(CDbl(_lineStyle), _gridValues(_points(_lineStyle).Segment, _limitColumn) - sigConv * CDbl(sigStep), _gridValues(_points(_lineStyle).Segment, _limitColumn) + sigConv * CDbl(sigStep), XBARplotData(lineIdx).Groups(1))

                    Else
                        'Get the multiplier items
                        If _parms.PrimaryMult > 0 Then
                            sigConv = (_points(_lineStyle).XPriLimits.Upper - _points(_lineStyle).EwmaRbar) / _parms.PrimaryMult
                        Else
                            sigConv = 0
                        End If

                        Call ChartPresets.AddDataPoint(CDbl(_lineStyle), _points(_lineStyle).EwmaRbar - sigConv * CDbl(sigStep), _points(_lineStyle).EwmaRbar + sigConv * CDbl(sigStep), XBARplotData(lineIdx).Groups(1))
                    End If

                    lineIdx += 1
                Next

            Next

            'get the bounds for the center line
            Select Case _parms.CalcRows.Method
                Case 0
                    _firstRow = 1
                    _frameIndex = _parms.obscount
                Case 1
                    _firstRow = _parms.ChartRows.FirstRow
                    _frameIndex = _parms.ChartRows.LastRow
                Case 2
                    _firstRow = 1
                    _frameIndex = _parms.obscount
                Case 3
                    _firstRow = _parms.ChartRows.Last - _parms.ChartRows.N
                    _frameIndex = _parms.ChartRows.Last
                Case 4
                    _firstRow = _points(1).Row
                    _frameIndex = _points(_parms.obscount).Row
                Case 5
                    _firstRow = _points(1).Row
                    _frameIndex = _points(_parms.obscount).Row
            End Select

            'Center line from the first and the last segment
            Dim xBarCL(2) As Double
            ' The center line is axbar plus ScaledXBarHigh times the row. It is drawn straight
            ' from x = 1 to x = obscount. For example, axbar 10, slope 0.5 and _firstRow 2 give
            ' 11.
            xBarCL(1) = _parms.axbar(Math.Abs(_points(1).Segment)) + _parms.ScaledXBarHigh(Math.Abs(_points(1).Segment)) * _firstRow
            xBarCL(2) = _parms.axbar(Math.Abs(_points(_parms.obscount).Segment)) + _parms.ScaledXBarHigh(Math.Abs(_points(_parms.obscount).Segment)) * _frameIndex

            Call ChartPresets.AddDataPoint(CDbl(1), CDbl(xBarCL(1)), XBARplotData(3).Groups(1))
            Call ChartPresets.AddDataPoint(CDbl(_parms.obscount), CDbl(xBarCL(2)), XBARplotData(3).Groups(1))

            'Add the Spec limits
            Dim SpecLimits(2) As Double

            ' A disabled spec limit is set to -1.7E+308, far below any plotted value.
            SpecLimits(1) = If(_parms.LowerSpecFlag, _parms.LowerSpec, -1.7E+308)

            SpecLimits(2) = If(_parms.UpperSpecFlag, _parms.UpperSpec, -1.7E+308)

            Call ChartPresets.AddDataPoint(CDbl(1), CDbl(SpecLimits(1)), CDbl(SpecLimits(2)), XBARplotData(9).Groups(1))
            Call ChartPresets.AddDataPoint(CDbl(_parms.obscount), CDbl(SpecLimits(1)), CDbl(SpecLimits(2)), XBARplotData(9).Groups(1))

            'Set up the chart labels
            Select Case _parms.ChartType
                Case 0
                    LabelSub.LabelM = StringTable.ReadString(200787)
                    LabelSub.LabelY = StringTable.ReadString(230634)
                Case 1
                    LabelSub.LabelM = StringTable.ReadString(328091)
                    LabelSub.LabelY = StringTable.ReadString(949767)
                Case 2
                    LabelSub.LabelM = StringTable.ReadString(2922)
                    LabelSub.LabelY = StringTable.ReadString(1280489)
                Case 3
                    LabelSub.LabelM = StringTable.ReadString(42596)
                    LabelSub.LabelY = StringTable.ReadString(949839)
            End Select
            LabelSub.LabelT = LabelSub.LabelM & StringTable.ReadString(233900)
            If _parms.LabelVar > 0 Then
                ' With a label variable, the x-axis label is the entry of _labelTexts at
                ' _lastVarSlot.
                LabelSub.LabelX = _labelTexts(_lastVarSlot)
            Else
                LabelSub.LabelX = StringTable.ReadString(525881)
            End If
            LabelSub.GroupLabel = StringTable.ReadString(24508)

            LabelSub.LoadVariableInfo(_parms.LabelVar, 0, 0)
            Call ChartPresets.EditQcPlot(ChartPresets.ChartKind.RunRuleTen, _parms.obscount, XBARplotData, LabelSub, PvalCount, k, _seriesCount, _columnHeaders, _activeIndex, _fileName, _panelObjects, _panel, 0)

        Catch excep As Exception

            ' Any failure is reduced to one message in _formError. WriteRowData also checks
            ' _formError, so a chart error stops the row save.
            _formError = StringTable.ReadString(1280504)

        End Try


    End Sub

    ' go and save the contents of the QCDATA array
    Private Sub WriteRowData()

        'set up the data storage module
        Call LoadProcData()

        'If an error return
        If _formError <> "" Then Exit Sub

        'If the data storage is not active, we cannot save the data
        If Not GlobalSettings.CurrentProcDataStorage.Active Then Exit Sub

        'Save off the dataset
        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, _noteTexts(49))
        End With

        ' _pageIndex is a field reused as the row counter.
        For _pageIndex = 1 To _parms.obscount
            ' Every 500 rows the loop checks for a cancel and reports progress.
            If _pageIndex Mod 500 = 0 Then
                'every 500 entries let the program catch up and report progress
                Call ChartHelpers.PollForCancel()
                'UPDATE FORMS
                With _panel
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1019038) & _pageIndex)
                End With
            End If
            ' The stored value is xbar at the point's own row, whatever ChartType was drawn.
            Call ProcDataHelpers.StoreDouble(_points(_pageIndex).xbar, _points(_pageIndex).Row, 1, 0)
        Next
        ' This last check covers the rows after the final multiple of 500.
        Call ChartHelpers.PollForCancel()

    End Sub

    ' set up the data storage items for the 
    ' QCDATA section of the program
    Private Sub LoadProcData()

        Dim Labels() As String

        'Set up array intial values
        '-----------------------------
        ReDim Labels(1)

        'Get the labels in the array
        Labels(1) = StringTable.ReadString(200787)

        'Save the data
        Call GlobalSettings.CurrentProcDataStorage.InitializeStorage({253}, Nothing, 1, "", "", 254, 255, 256, 257, 258, 259, 260, 261, Labels, Nothing, Nothing, _panelObjects, "")
        ' The storage error is copied into _formError so the caller can stop before saving.
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
            _formError = GlobalSettings.CurrentProcDataStorage.FormError
            Exit Sub
        End If

    End Sub

    Private Sub SetReportTitles()

        'Collect up the name of the chart and store
        'Note that if there is no sub title, then
        'the problem line is left blank...
        _headerInfo.Ptt.Title = StringTable.ReadString(908358)
        ' An empty or Nothing subtitle leaves Line1a and Line1b as they were.
        If _parms.ReportSubTitle > "" Then
            _headerInfo.Ptt.Line1a = StringTable.ReadString(867704)
            _headerInfo.Ptt.Line1b = _parms.ReportSubTitle
        End If

    End Sub

End Class
End Namespace
