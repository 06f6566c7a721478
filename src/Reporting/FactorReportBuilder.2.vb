Namespace Reporting
    Partial Friend NotInheritable Class FactorReportBuilder
        ''' <summary>
        ''' Fills the report from the panel's options, stopping with a message if a data column is
        ''' empty, the confidence level is out of range or loading fails.
        ''' </summary>
        Friend Sub BuildPanelReport(ByRef procedureId As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm)
            Dim wmfNames As RegressionModule.WmfNameType
            Dim confidencePercent As Double

            _panelObjects = panelObjects
            _panel = panel
            AutoReportModule.InitRuler(_writerState.TitleRuler)
            AllocateResultBuffers(_analysis)

            ' The handler is armed only here, so a failure in InitRuler or AllocateResultBuffers
            ' goes to the caller instead of showing the error message.
            On Error GoTo Err_
            _forestCount = 1
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            AutoReportModule.SetTabs(_rulers(1), 2L, 0.5R, 1.0R, 0.0R, 0.0R, 0.0R, 0.0R, 0.0R, 0, 0, 0, 0, 0, 0, 0)
            ReDim _forestNotes(93)
            _forestNotes(1) = StringTable.ReadString(898690)
            _forestNotes(2) = StringTable.ReadString(822308)
            _analysis.Storeys = 1
            _analysis.BeamCount = CInt(_panelObjects(88).V(0))
            _analysis.Multiplier = 1
            _analysis.Dimension = CInt(_panelObjects(61).V(0))
            _analysis.Version = CInt(_panelObjects(62).V(0))
            _analysis.Group = CInt(_panelObjects(82).V(0))
            _analysis.Ratio = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(42).V(0)))
            ReDim _analysis.Factors(8)
            _analysis.Interval = 6
            ' The six required columns come from panel objects 1 to 4, then 18 and 19 (page count
            ' plus 13).
            For _pageCount = 1 To _analysis.Interval
                If _pageCount <= 4 Then
                    ProcDataHelpers.InitializeFactors(_panelObjects(_pageCount).V(0), 0, 0, _pointCount, _factorTypes)
                Else
                    ProcDataHelpers.InitializeFactors(_panelObjects(_pageCount + 13).V(0), 0, 0, _pointCount, _factorTypes)
                End If
                ' If any required column is empty, processing stops, and the message placed in
                ' Material is shown at lab2.
                If _pointCount = 0 Then
                    _analysis.Material = StringTable.ReadString(1216718)
                    GoTo lab2
                End If
                ' Each slot gets a clone because _factorTypes is refilled by the next
                ' InitializeFactors call.
                _analysis.Factors(_pageCount) = CType(_factorTypes(1).Clone(), Factors.FactorType)
            Next
            ' Panel object 5 is optional; if given it takes slot 7 and Interval grows to 7.
            ProcDataHelpers.InitializeFactors(_panelObjects(5).V(0), 0, 0, _pointCount, _factorTypes)
            If _pointCount > 0 Then
                _analysis.Sections = _analysis.Interval + 1
                _analysis.Factors(_analysis.Sections) = CType(_factorTypes(1).Clone(), Factors.FactorType)
                _analysis.Factors(_analysis.Sections).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                _analysis.Interval = _analysis.Interval + 1
            End If
            ' Panel object 6 is optional and takes the next free slot, 7 or 8. Factors was sized
            ' to 8, so both optional columns fit.
            ProcDataHelpers.InitializeFactors(_panelObjects(6).V(0), 0, 0, _pointCount, _factorTypes)
            If _pointCount > 0 Then
                _isDirty = True
                _analysis.Periods = _analysis.Interval + 1
                _analysis.Interval = _analysis.Periods
                _analysis.Factors(_analysis.Periods) = CType(_factorTypes(1).Clone(), Factors.FactorType)
                _analysis.Factors(_analysis.Periods).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
            End If
            confidencePercent = SpecialFunctions.ToDouble2(_panelObjects(12).V(0))
            ' The level must lie strictly between 0 and 100; 0 or 100 would give a Span of 1 or 0.
            If confidencePercent <= 0.0R Or confidencePercent >= 100.0R Then
                _analysis.Material = StringTable.ReadString(1222312)
                GoTo lab2
            End If
            ' For example, 95 gives a Span of 0.05, and the quantile is taken at 0.025 for a
            ' two-sided interval.
            _analysis.Span = 1.0R - confidencePercent / 100.0R
            ' Abs keeps the multiplier positive whichever tail sign the quantile returns.
            _analysis.Fraction = Math.Abs(DistributionFunctions.NormalQuantile(_analysis.Span / 2.0R))
            ' 100 * (1 - Span) returns the level as entered, for example 95.
            _analysis.ProjectName = StringTable.ReadString(50523) & Format(100.0R * (1.0R - _analysis.Span), StringTable.ReadString(921559)) & StringTable.ReadString(29421)
            ListSamples.LoadDefaultSizes(_analysis.Exponent, 0)
            _analysis.Sweeps = CInt(_panelObjects(20).V(0))
            _analysis.Bounds(1) = CInt(_panelObjects(9).V(0))
            _analysis.Pivot = CInt(_panelObjects(28).V(0))
            _analysis.Cycles = CInt(_panelObjects(16).V(0))
            _analysis.Spacing = CInt(_panelObjects(17).V(0))
            _analysis.Weighting = CInt(_panelObjects(15).V(0))
            _analysis.Smoothing = CInt(_panelObjects(31).V(0))
            _analysis.Ordering = CInt(_panelObjects(32).V(0))
            _analysis.Anchor = CInt(_panelObjects(33).V(0))
            _analysis.Grouping = CInt(_panelObjects(34).V(0))
            _analysis.Symmetry = CInt(_panelObjects(35).V(0))
            _analysis.Selection = CInt(_panelObjects(44).V(0))
            _analysis.[Option] = CInt(_panelObjects(83).V(0))
            _analysis.Release = CInt(_panelObjects(103).V(0))
            _analysis.Phase = CInt(_panelObjects(106).V(0))
            _analysis.Level = 1
            _analysis.Indices(1) = 1
            _analysis.Keywords(1) = StringTable.ReadString(9252)
            _analysis.Rows = 1
            _analysis.CodeEdition = ListSamples.BuildPatternForLevel(_panelObjects(90).V(0), _analysis.Rows)
            _analysis.Region = ListSamples.BuildPatternForLevel(_panelObjects(92).V(0), _analysis.Rows)
            _analysis.Unit = ListSamples.BuildPatternForLevel(_panelObjects(93).V(0), _analysis.Rows)
            _analysis.Combination = ListSamples.BuildPatternForLevel(_panelObjects(91).V(0), _analysis.Rows)
            _analysis.Remarks = ListSamples.BuildPatternForLevel(_panelObjects(95).V(0), _analysis.Rows)
            _analysis.Summary = ListSamples.BuildPatternForLevel(_panelObjects(94).V(0), _analysis.Rows)
            _analysis.Footer = ListSamples.BuildPatternForLevel(_panelObjects(96).V(0), _analysis.Rows)
            _analysis.Suffix = ListSamples.BuildPatternForLevel(_panelObjects(97).V(0), _analysis.Rows)
            _analysis.Comment = ListSamples.BuildPatternForLevel(_panelObjects(98).V(0), _analysis.Rows)
            _analysis.Tag = ListSamples.BuildPatternForLevel(_panelObjects(100).V(0), _analysis.Rows)
            _analysis.Source = ListSamples.BuildPatternForLevel(_panelObjects(99).V(0), _analysis.Rows)
            _analysis.Code = ListSamples.BuildPatternForLevel(_panelObjects(101).V(0), _analysis.Rows)
            _analysis.MaterialNames(1) = _analysis.Header

            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(985034))
            AutoReportModule.ResetDocumentState(_writerState)
            _sectionListCount = 0
            LoadStudies(_analysis, _cells)
            ' LoadStudies and LoadProcData report failure by filling Material; a non-empty value
            ' stops the run.
            If Len(_analysis.Material) > 0 Then GoTo lab2
            LoadProcData()
            If Len(_analysis.Material) > 0 Then GoTo lab2
            ComputeStatistics(_analysis, _cells)
            ExpandGroups(_analysis, _cells)
            ' There are five picture slots, one for each SyncState block below.
            wmfNames.AllocateWmfNames(5)
            _columnIndex = 71
            _leftMargin = 72
            _forestSubType = ZENDEZO.Enums._ForestSubType.Means
            If _analysis.Bounds(1) = 1 Then BuildForestPlot(wmfNames)

            If _analysis.Selection = 1 Then
                ' These two fields are overwritten for every plot, so each pair is set immediately
                ' before the call that uses it.
                _panelObjIndex = 75
                _interactiveIndex = 76
                AddReciprocalSePlot(wmfNames)
            End If
            If _analysis.[Option] = 1 Then
                _panelObjIndex = 64
                _interactiveIndex = 65
                AddPlotFromRange(wmfNames)
            End If

            If _analysis.Release = 1 Then
                _panelObjIndex = 104
                _interactiveIndex = 105
                AddDirectionalPlot(0, 1, wmfNames)
            End If
            If _analysis.Phase = 1 Then
                _panelObjIndex = 107
                _interactiveIndex = 108
                AddDirectionalPlot(1, 1, wmfNames)
            End If
            _writerState.Ptt.Title = StringTable.ReadString(1225777)
            ' Each table is written only when its panel flag is nonzero, and always in this order,
            ' after the plots.
            If _analysis.Pivot <> 0 Then WriteFactorReport()
            If _analysis.Cycles <> 0 Then Run()

            If _analysis.Spacing <> 0 Then
                BuildReport(1)
            End If
            If _analysis.Weighting <> 0 Then
                BuildReport(0)
            End If
            If _analysis.Smoothing <> 0 Then
                WriteFactorTable(1)
            End If
            If _analysis.Ordering <> 0 Then
                WriteSection(1)
            End If
            If _analysis.Anchor <> 0 Then
                WriteFactorRows(1)
            End If
            If _analysis.Grouping <> 0 Then
                WriteGroupReport(1)
            End If
            If _analysis.Symmetry <> 0 Then
                WriteRecords(1)
            End If
            ' A picture group is added only if it received plots; both writer flags are set again
            ' before each group.
            If wmfNames.Wmf(1).NumPlots > 0 Then
                _writerState.FirstSectionTitle = 1
                _writerState.PictureSizeFlag = 1
                AutoReportModule.SyncState(wmfNames.Wmf(1).NumPlots, StringTable.ReadString(181224), 2, 2, 1, wmfNames.Wmf(1).WmfName, _sectionListCount, _forestNotes, _rulers, _sectionLists, _writerState)
            End If
            If wmfNames.Wmf(2).NumPlots > 0 Then
                _writerState.FirstSectionTitle = 1
                _writerState.PictureSizeFlag = 1
                AutoReportModule.SyncState(wmfNames.Wmf(2).NumPlots, StringTable.ReadString(686068), 2, 2, 1, wmfNames.Wmf(2).WmfName, _sectionListCount, _forestNotes, _rulers, _sectionLists, _writerState)
            End If
            If wmfNames.Wmf(3).NumPlots > 0 Then
                _writerState.FirstSectionTitle = 1
                _writerState.PictureSizeFlag = 1
                AutoReportModule.SyncState(wmfNames.Wmf(3).NumPlots, StringTable.ReadString(686091), 2, 2, 1, wmfNames.Wmf(3).WmfName, _sectionListCount, _forestNotes, _rulers, _sectionLists, _writerState)
            End If
            If wmfNames.Wmf(4).NumPlots > 0 Then
                _writerState.FirstSectionTitle = 1
                _writerState.PictureSizeFlag = 1
                AutoReportModule.SyncState(wmfNames.Wmf(4).NumPlots, StringTable.ReadString(821200), 2, 2, 1, wmfNames.Wmf(4).WmfName, _sectionListCount, _forestNotes, _rulers, _sectionLists, _writerState)
            End If
            If wmfNames.Wmf(5).NumPlots > 0 Then
                _writerState.FirstSectionTitle = 1
                _writerState.PictureSizeFlag = 1
                AutoReportModule.SyncState(wmfNames.Wmf(5).NumPlots, StringTable.ReadString(821245), 2, 2, 1, wmfNames.Wmf(5).WmfName, _sectionListCount, _forestNotes, _rulers, _sectionLists, _writerState)
            End If
            WritePanelItems()
            _panel.BuildProcSettingsReport(1, _writerState)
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
            SeriesModule.ShowFatalMessage(_analysis.Material)
        End Sub

    End Class
End Namespace
