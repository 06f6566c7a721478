Namespace Reporting
    Partial Friend NotInheritable Class ConfidenceLimitCalculator
        ''' <summary>
        ''' Entry of procedure 541 (meta-analysis of means). Its panel is 542's (ReportLayouts
        ''' cases 541 and 542), so the steps run as FactorReportBuilder.BuildPanelReport runs them,
        ''' with this class's own steps; ApplyConfidenceLimits takes the raw mean differences.
        ''' </summary>
        Friend Sub PopulatePanel(ByRef procedureId As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm)
            Dim wmfNames As RegressionModule.WmfNameType
            Dim confidencePercent As Double
            Dim slot As Integer
            Dim pointCount As Integer

            _panelObjects = panelObjects
            _panelForm = panel
            AutoReportModule.InitRuler(_writer.TitleRuler)
            InitializeOptions(_options)

            ' The handler is armed only here, so a failure in InitRuler or InitializeOptions
            ' goes to the caller instead of showing the error message.
            On Error GoTo Err_
            _forestLevel = 1
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            AutoReportModule.SetTabs(_rulers(1), 2L, 0.5R, 1.0R, 0.0R, 0.0R, 0.0R, 0.0R, 0.0R, 0, 0, 0, 0, 0, 0, 0)
            ReDim _rowHeaders(93)
            _rowHeaders(1) = StringTable.ReadString(898690)
            _rowHeaders(2) = StringTable.ReadString(822308)
            _options.Storeys = 1
            ' Slot 88 is this panel's one difference from 542's: the interval kind that
            ' ApplyConfidenceLimits, WriteReport and WriteDesignReport read as Multiplier.
            _options.Multiplier = CInt(_panelObjects(88).V(0))
            _options.Dimension = CInt(_panelObjects(61).V(0))
            _options.Version = CInt(_panelObjects(62).V(0))
            _options.Group = CInt(_panelObjects(82).V(0))
            _options.Ratio = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(42).V(0)))
            ReDim _options.Factors(8)
            _options.Interval = 6
            ' The six required columns come from panel objects 1 to 4, then 18 and 19 (page count
            ' plus 13).
            For slot = 1 To _options.Interval
                If slot <= 4 Then
                    ProcDataHelpers.InitializeFactors(_panelObjects(slot).V(0), 0, 0, pointCount, _factors)
                Else
                    ProcDataHelpers.InitializeFactors(_panelObjects(slot + 13).V(0), 0, 0, pointCount, _factors)
                End If
                ' If any required column is empty, processing stops, and the message placed in
                ' Material is shown at lab2.
                If pointCount = 0 Then
                    _options.Material = StringTable.ReadString(1216718)
                    GoTo lab2
                End If
                ' Each slot gets a clone because _factors is refilled by the next
                ' InitializeFactors call.
                _options.Factors(slot) = CType(_factors(1).Clone(), Factors.FactorType)
            Next
            ' Panel object 5 is optional; if given it takes slot 7 and Interval grows to 7.
            ProcDataHelpers.InitializeFactors(_panelObjects(5).V(0), 0, 0, pointCount, _factors)
            If pointCount > 0 Then
                _options.Sections = _options.Interval + 1
                _options.Factors(_options.Sections) = CType(_factors(1).Clone(), Factors.FactorType)
                _options.Factors(_options.Sections).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                _options.Interval = _options.Interval + 1
            End If
            ' Panel object 6 is optional and takes the next free slot, 7 or 8. Factors was sized
            ' to 8, so both optional columns fit.
            ProcDataHelpers.InitializeFactors(_panelObjects(6).V(0), 0, 0, pointCount, _factors)
            If pointCount > 0 Then
                _isPrinting = True
                _options.Periods = _options.Interval + 1
                _options.Interval = _options.Periods
                _options.Factors(_options.Periods) = CType(_factors(1).Clone(), Factors.FactorType)
                _options.Factors(_options.Periods).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
            End If
            confidencePercent = SpecialFunctions.ToDouble2(_panelObjects(12).V(0))
            ' The level must lie strictly between 0 and 100; 0 or 100 would give a Span of 1 or 0.
            If confidencePercent <= 0.0R Or confidencePercent >= 100.0R Then
                _options.Material = StringTable.ReadString(1222312)
                GoTo lab2
            End If
            ' For example, 95 gives a Span of 0.05, and the quantile is taken at 0.025 for a
            ' two-sided interval.
            _options.Span = 1.0R - confidencePercent / 100.0R
            ' Abs keeps the multiplier positive whichever tail sign the quantile returns.
            _options.Fraction = Math.Abs(DistributionFunctions.NormalQuantile(_options.Span / 2.0R))
            ' 100 * (1 - Span) returns the level as entered, for example 95.
            _options.ProjectName = StringTable.ReadString(50523) & Format(100.0R * (1.0R - _options.Span), StringTable.ReadString(921559)) & StringTable.ReadString(29421)
            ListSamples.LoadDefaultSizes(_options.Exponent, 0)
            _options.Sweeps = CInt(_panelObjects(20).V(0))
            _options.Bounds(1) = CInt(_panelObjects(9).V(0))
            _options.Pivot = CInt(_panelObjects(28).V(0))
            _options.Cycles = CInt(_panelObjects(16).V(0))
            _options.Spacing = CInt(_panelObjects(17).V(0))
            _options.Weighting = CInt(_panelObjects(15).V(0))
            _options.Smoothing = CInt(_panelObjects(31).V(0))
            _options.Ordering = CInt(_panelObjects(32).V(0))
            _options.Anchor = CInt(_panelObjects(33).V(0))
            _options.Grouping = CInt(_panelObjects(34).V(0))
            _options.Symmetry = CInt(_panelObjects(35).V(0))
            _options.Selection = CInt(_panelObjects(44).V(0))
            _options.[Option] = CInt(_panelObjects(83).V(0))
            _options.Release = CInt(_panelObjects(103).V(0))
            _options.Phase = CInt(_panelObjects(106).V(0))
            _options.Level = 1
            _options.Indices(1) = 1
            _options.Keywords(1) = StringTable.ReadString(9252)
            _options.Rows = 1
            _options.CodeEdition = ListSamples.BuildPatternForLevel(_panelObjects(90).V(0), _options.Rows)
            _options.Region = ListSamples.BuildPatternForLevel(_panelObjects(92).V(0), _options.Rows)
            _options.Unit = ListSamples.BuildPatternForLevel(_panelObjects(93).V(0), _options.Rows)
            _options.Combination = ListSamples.BuildPatternForLevel(_panelObjects(91).V(0), _options.Rows)
            _options.Remarks = ListSamples.BuildPatternForLevel(_panelObjects(95).V(0), _options.Rows)
            _options.Summary = ListSamples.BuildPatternForLevel(_panelObjects(94).V(0), _options.Rows)
            _options.Footer = ListSamples.BuildPatternForLevel(_panelObjects(96).V(0), _options.Rows)
            _options.Suffix = ListSamples.BuildPatternForLevel(_panelObjects(97).V(0), _options.Rows)
            _options.Comment = ListSamples.BuildPatternForLevel(_panelObjects(98).V(0), _options.Rows)
            _options.Tag = ListSamples.BuildPatternForLevel(_panelObjects(100).V(0), _options.Rows)
            _options.Source = ListSamples.BuildPatternForLevel(_panelObjects(99).V(0), _options.Rows)
            _options.Code = ListSamples.BuildPatternForLevel(_panelObjects(101).V(0), _options.Rows)
            _options.MaterialNames(1) = _options.Header

            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(985034))
            AutoReportModule.ResetDocumentState(_writer)
            _sectionCount = 0
            LoadStudies(_options, _rows)
            ' LoadStudies and InitializePanelData report failure by filling Material; a non-empty value
            ' stops the run.
            If Len(_options.Material) > 0 Then GoTo lab2
            InitializePanelData()
            If Len(_options.Material) > 0 Then GoTo lab2
            ApplyConfidenceLimits(_options, _rows)
            BuildResultRows(_options, _rows)
            ' There are five picture slots, one for each SyncState block below.
            wmfNames.AllocateWmfNames(5)
            SectionIndex = 71
            _valueColumn = 72
            _forestSubType = ZENDEZO.Enums._ForestSubType.Means
            If _options.Bounds(1) = 1 Then BuildForestPlot(wmfNames)

            If _options.Selection = 1 Then
                ' These two fields are overwritten for every plot, so each pair is set immediately
                ' before the call that uses it.
                _panelObjectIndex = 75
                _labelColumn = 76
                BuildReciprocalPlot(wmfNames)
            End If
            If _options.[Option] = 1 Then
                _panelObjectIndex = 64
                _labelColumn = 65
                BuildScatterPlot(wmfNames)
            End If

            If _options.Release = 1 Then
                _panelObjectIndex = 104
                _labelColumn = 105
                BuildOrientedPlot(0, 1, wmfNames)
            End If
            If _options.Phase = 1 Then
                _panelObjectIndex = 107
                _labelColumn = 108
                BuildOrientedPlot(1, 1, wmfNames)
            End If
            _writer.Ptt.Title = StringTable.ReadString(1225777)
            ' Each table is written only when its panel flag is nonzero, and always in this order,
            ' after the plots.
            If _options.Pivot <> 0 Then BuildFactorReport()
            If _options.Cycles <> 0 Then WriteReport()

            If _options.Spacing <> 0 Then
                WriteDesignReport(1)
            End If
            If _options.Weighting <> 0 Then
                WriteDesignReport(0)
            End If
            If _options.Smoothing <> 0 Then
                WriteVariableRows(1)
            End If
            If _options.Ordering <> 0 Then
                WriteSection(1)
            End If
            If _options.Anchor <> 0 Then
                WriteFactorRows(1)
            End If
            If _options.Grouping <> 0 Then
                WriteResults(1)
            End If
            If _options.Symmetry <> 0 Then
                WriteRecord(1)
            End If
            ' A picture group is added only if it received plots; both writer flags are set again
            ' before each group.
            If wmfNames.Wmf(1).NumPlots > 0 Then
                _writer.FirstSectionTitle = 1
                _writer.PictureSizeFlag = 1
                AutoReportModule.SyncState(wmfNames.Wmf(1).NumPlots, StringTable.ReadString(181224), 2, 2, 1, wmfNames.Wmf(1).WmfName, _sectionCount, _rowHeaders, _rulers, _sections, _writer)
            End If
            If wmfNames.Wmf(2).NumPlots > 0 Then
                _writer.FirstSectionTitle = 1
                _writer.PictureSizeFlag = 1
                AutoReportModule.SyncState(wmfNames.Wmf(2).NumPlots, StringTable.ReadString(686068), 2, 2, 1, wmfNames.Wmf(2).WmfName, _sectionCount, _rowHeaders, _rulers, _sections, _writer)
            End If
            If wmfNames.Wmf(3).NumPlots > 0 Then
                _writer.FirstSectionTitle = 1
                _writer.PictureSizeFlag = 1
                AutoReportModule.SyncState(wmfNames.Wmf(3).NumPlots, StringTable.ReadString(686091), 2, 2, 1, wmfNames.Wmf(3).WmfName, _sectionCount, _rowHeaders, _rulers, _sections, _writer)
            End If
            If wmfNames.Wmf(4).NumPlots > 0 Then
                _writer.FirstSectionTitle = 1
                _writer.PictureSizeFlag = 1
                AutoReportModule.SyncState(wmfNames.Wmf(4).NumPlots, StringTable.ReadString(821200), 2, 2, 1, wmfNames.Wmf(4).WmfName, _sectionCount, _rowHeaders, _rulers, _sections, _writer)
            End If
            If wmfNames.Wmf(5).NumPlots > 0 Then
                _writer.FirstSectionTitle = 1
                _writer.PictureSizeFlag = 1
                AutoReportModule.SyncState(wmfNames.Wmf(5).NumPlots, StringTable.ReadString(821245), 2, 2, 1, wmfNames.Wmf(5).WmfName, _sectionCount, _rowHeaders, _rulers, _sections, _writer)
            End If
            ExportFactorRows()
            _panelForm.BuildProcSettingsReport(1, _writer)
' This is the shared exit for success and for errors: the output view is restored and the cursor
' reset.
lab1:
            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub


' Resume lab1 clears the error and takes the normal exit after the message is shown.
Err_:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume lab1


' Input and loading failures end here with the text from Material, without calling
' RestoreOutputView.
lab2:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(_options.Material)
        End Sub

    End Class
End Namespace
