Namespace Reporting
    Partial Friend NotInheritable Class ConfidenceLimitCalculator
        ''' <summary>
        ''' Entry of procedure 541 (meta-analysis of means). Its panel is 542's (ReportLayouts
        ''' cases 541 and 542), so the steps run as FactorReportBuilder.BuildPanelReport runs them,
        ''' with this class's own steps; ApplyConfidenceLimits takes the raw mean differences.
        ''' </summary>
        Friend Sub PopulatePanel(ByRef procedureId As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm)
            Dim wmfNames As RegressionModule.WmfNameType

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
            ' Slot 88 is this panel's one difference from 542's: the interval kind that
            ' ApplyConfidenceLimits, WriteReport and WriteDesignReport read as Multiplier.
            _options.Multiplier = CInt(_panelObjects(88).V(0))
            If Not MetaAnalysisPanel.ReadMeansPanel(_options, _panelObjects, _factors, _isPrinting) Then GoTo lab2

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
            ' There are five picture slots, one for each section AddPictureSections can add.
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
            MetaAnalysisPanel.AddPictureSections(wmfNames, _sectionCount, _rowHeaders, _rulers, _sections, _writer)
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
