' Builds the means-panel report. It reads the panel's settings, loads studies and procedure data,
' and computes statistics. It then adds each plot and text section whose option flag is set,
' followed by picture sections, panel items and the procedure settings. A failed panel read, or a
' non-empty _analysis.Material after loading, ends with a fatal message. Runtime errors raised
' after the handler is set show an error message and still restore the output view.
Namespace Reporting
    Partial Friend NotInheritable Class FactorReportBuilder
        Friend Sub BuildPanelReport(ByRef procedureId As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm)
            Dim wmfNames As RegressionModule.WmfNameType

            ' The arguments are stored in fields first because the reads below use _panelObjects.
            _panelObjects = panelObjects
            _panel = panel
            AutoReportModule.InitRuler(_writerState.TitleRuler)
            AllocateResultBuffers(_analysis)

            ' The handler starts only here, so errors in the steps above go to the caller.
            On Error GoTo Err_
            _forestCount = 1
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            AutoReportModule.SetTabs(_rulers(1), 2L, 0.5R, 1.0R, 0.0R, 0.0R, 0.0R, 0.0R, 0.0R, 0, 0, 0, 0, 0, 0, 0)
            ' The array holds 94 entries, indices 0 to 93; only entries 1 and 2 are filled here.
            ReDim _forestNotes(93)
            _forestNotes(1) = StringTable.ReadString(898690)
            _forestNotes(2) = StringTable.ReadString(822308)
            ' CInt rounds a fractional value, and a value out of range raises an error that goes
            ' to Err_.
            _analysis.BeamCount = CInt(_panelObjects(88).V(0))
            _analysis.Multiplier = 1
            If Not MetaAnalysisPanel.ReadMeansPanel(_analysis, _panelObjects, _factorTypes, _isDirty) Then GoTo lab2

            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(985034))
            AutoReportModule.ResetDocumentState(_writerState)
            ' The count starts at zero before any section is written, then goes to
            ' AddPictureSections at the end.
            _sectionListCount = 0
            LoadStudies(_analysis, _cells)
            ' A non-empty Material is treated as a load failure, so the remaining steps are
            ' skipped.
            If Len(_analysis.Material) > 0 Then GoTo lab2
            LoadProcData()
            If Len(_analysis.Material) > 0 Then GoTo lab2
            ComputeStatistics(_analysis, _cells)
            ExpandGroups(_analysis, _cells)
            ' There are five picture slots, one for each section AddPictureSections can add.
            wmfNames.AllocateWmfNames(5)
            _columnIndex = 71
            _leftMargin = 72
            _forestSubType = ZENDEZO.Enums._ForestSubType.Means
            If _analysis.Bounds(1) = 1 Then BuildForestPlot(wmfNames)

            If _analysis.Selection = 1 Then
                ' The index pair is set just before each plot call; a later plot overwrites the
                ' pair left by an earlier one.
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
            ' The text sections run in this fixed order, and each runs only when its flag is
            ' nonzero.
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
            MetaAnalysisPanel.AddPictureSections(wmfNames, _sectionListCount, _forestNotes, _rulers, _sectionLists, _writerState)
            WritePanelItems()
            _panel.BuildProcSettingsReport(1, _writerState)
lab1:
            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub


Err_:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            ' Resuming at lab1 restores the output view and the cursor.
            Resume lab1


' This path shows the fatal message and falls to End Sub without calling RestoreOutputView.
lab2:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(_analysis.Material)
        End Sub

    End Class
End Namespace
