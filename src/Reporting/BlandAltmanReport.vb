' Builds an agreement report comparing two measurement methods, from settings held in the panel
' objects and the form passed to GenerateReport. The value at panel index 14 picks one of three
' layouts: one pair of columns, two sets of columns, or one pair split by a group column. The
' chosen layout then sets which panel indices are parsed, which count checks apply, and which
' compute and report routines run. Nearly all working state lives in the class fields, including
' the _analysis record that carries counts, layout codes and confidence values. A count check that
' fails jumps to NoDataFound, and a run-time error jumps to ErrorFound.
Namespace Reporting
Partial Friend NotInheritable Class BlandAltmanReport

    Dim _subjects As PlotPresets.BlandSubjectType()
    Dim _analysis As PlotPresets.BlandAltmanType
    Dim _subjectCount As Integer
    Dim _diffValues As Double()

    Dim ValuePrecision As Integer

    Dim _title As String
    Dim _xLabel As String
    Dim _yLabel As String
    Dim _unitLabel As String
    Dim _footnote As String
    Dim _panel As ZENDEZO.PanelFrm
    Dim _meanDifference As Double
    Dim _groupIds As Integer()
    Dim _groupNames As String()
    Dim _outputPath As String
    Dim _stainType As Reporting2.HeType
    Dim _notesText As String
    Dim _pageWidth As Integer
    Dim _pageHeight As Integer
    Dim _m1Stats As Double()
    Dim _m2Stats As Double()
    Dim _diffStats As Double()
    Dim _normTestIndex As Integer
    Dim _normTest1 As NormalityTests.NormTestType
    Dim _normTest2 As NormalityTests.NormTestType
    Dim _normTestC As NormalityTests.NormTestType
    Dim _panelCount As Integer = 0
    Dim _panelObjects As Reporting2.PanelObjType()
    Dim _panelData As Object()
    Dim _documentName As String

    Dim _currentRow As Integer
    Dim _rowNames As String()
    Dim _sectionNotes As String()
    Dim _sectionIndex As Integer
    Dim _activeRuler As Reporting2.RulerType
    Dim _rulers As Reporting2.RulerType()
    Dim _rulerCount As Integer
    Dim _sectionLists As Reporting2.SectionListType()
    Dim _marginLeft As Integer
    Dim _enableFourthPlot As Integer
    Dim _marginRight As Integer
    Dim _marginBottom As Integer
    Dim _zoomLevel As Integer
    Dim _enableFirstPlot As Integer
    Dim _enableSecondPlot As Integer
    Dim _colorIndex As Integer
    Dim _plotTitle As String
    Dim _scatterMaker As Reporting2.ScatPlotMakeType
    Dim _lowerLimits As Double()
    Dim _m2Moments As Double()
    Dim _diffMoments As Double()
    Dim _groupColumns As Integer()
    Dim _confidence As Double
    Dim _dataPoints() As PlotStructures.AlphaResult
    Dim _tolerance As Double
    Dim _method1Cell As Values.ValueType
    Dim _upperBound As Values.ValueType
    Dim _method2Cell As Values.ValueType
    Dim _groupCell As Values.ValueType
    Dim _bandCount As Integer
    Dim _method1Columns As Integer()
    Dim _method2Columns As Integer()
    Dim _cachedState As Object
    Dim _selectedItem As Object
    Dim _selectedIndex As Integer
    Dim _deviationX As Double
    Dim _residuals As Double()
    Dim _objectX As Object()
    Dim _predictedValues As Double()

    Dim _columnValues As Object()
    Dim _method1Value As Object
    Dim _method1Cells As Values.ValueType()
    Dim _deviationY As Double
    Dim _method2Value As Object
    Dim _method2Cells As Values.ValueType()


    Friend Sub GenerateReport(ByRef procId As Integer, ByRef panelObjects As Reporting2.PanelObjType(), ByRef frm As ZENDEZO.PanelFrm)

        ' The panel array and form are kept in fields, and every later step of this Sub reads them
        ' through those fields.
        _panelObjects = panelObjects
        _panel = frm
        AutoReportModule.InitRuler(_stainType.TitleRuler)
        ' ReDim with an upper bound of 1 gives two elements, and 4 gives five slots for each WMF
        ' name array.
        ReDim _groupNames(1)
        ReDim _sectionLists(1)
        ReDim _dataPoints(0)
        ReDim _analysis.WmfName(4)
        ReDim _analysis.WmfName1(4)

        ' From here on, any run-time error jumps to ErrorFound.
        On Error GoTo ErrorFound
        Cursor.Current = Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0

        Dim startValue As Single = 0.0!
        Call TextBuilder.Initialize(startValue)
        InitRulers()
        StringTables2.LoadStringTable(procId, _sectionNotes)

        ' Each label is built from element 0 of its panel object's value array, using the
        ' precision held in ValuePrecision at this point.
        _title = ListSamples.BuildPatternForLevel(_panelObjects(7).V(0), ValuePrecision)
        _xLabel = ListSamples.BuildPatternForLevel(_panelObjects(9).V(0), ValuePrecision)
        _unitLabel = ListSamples.BuildPatternForLevel(_panelObjects(10).V(0), ValuePrecision)
        _yLabel = ListSamples.BuildPatternForLevel(_panelObjects(8).V(0), ValuePrecision)
        ReDim _method1Columns(0)
        ReDim _method2Columns(0)
        _pageWidth = CInt(_panelObjects(14).V(0))
        ' Panel value 0, 1 or 2 maps to _analysis.Layout 1, 2 or 3. Any other value matches no
        ' case, so no columns are parsed and Layout keeps whatever value it already had.
        Select Case _pageWidth

            '	LAYOUT FOR ONE SET OF PAIR DATA
            Case 0
                ' ParseIndexList turns the panel's column text into indices in _method1Columns and
                ' writes their count into NumVars1. The checks below then need exactly one column
                ' for each method.
                SpecParser.ParseIndexList(1, _panelObjects(16).V(0), GlobalSettings.FirstRowIndex, _analysis.NumVars1, _method1Columns, False, "")
                SpecParser.ParseIndexList(1, _panelObjects(17).V(0), GlobalSettings.FirstRowIndex, _analysis.NumVars2, _method2Columns, False, "")
                If _analysis.NumVars1 = 0 Then _footnote = StringTable.ReadString(938662) : GoTo NoDataFound
                If _analysis.NumVars1 > 1 Then _footnote = StringTable.ReadString(938761) : GoTo NoDataFound
                If _analysis.NumVars2 = 0 Then _footnote = StringTable.ReadString(938850) : GoTo NoDataFound
                If _analysis.NumVars2 > 1 Then _footnote = StringTable.ReadString(938949) : GoTo NoDataFound
                _analysis.Layout = 1
                _analysis.MeanDiffType = 0
                _analysis.LoaCiType = 1
                _enableFourthPlot = CInt(_panelObjects(12).V(0))

                '	LAYOUT FOR TWO SETS OF PAIR DATA
            Case 1
                ' With two sets of pair data, only an empty selection is rejected, so either
                ' method may list several columns.
                SpecParser.ParseIndexList(1, _panelObjects(2).V(0), GlobalSettings.FirstRowIndex, _analysis.NumVars1, _method1Columns, False, "")
                SpecParser.ParseIndexList(1, _panelObjects(3).V(0), GlobalSettings.FirstRowIndex, _analysis.NumVars2, _method2Columns, False, "")
                If _analysis.NumVars1 = 0 Then _footnote = StringTable.ReadString(938662) : GoTo NoDataFound
                If _analysis.NumVars2 = 0 Then _footnote = StringTable.ReadString(938850) : GoTo NoDataFound
                _analysis.Layout = 2
                _analysis.MeanDiffType = 0
                ' Unlike the single-pair case, where it is fixed at 1, the limits-of-agreement CI
                ' type here comes from the panel.
                _analysis.LoaCiType = CInt(_panelObjects(31).V(0))
                _enableFourthPlot = CInt(_panelObjects(66).V(0))

            Case 2
                Dim numGroupVars As Integer
                numGroupVars = 0
                ' The group column list goes into _groupColumns, and exactly one group column is
                ' required.
                SpecParser.ParseIndexList(1, _panelObjects(18).V(0), GlobalSettings.FirstRowIndex, numGroupVars, _groupColumns, False, "")
                SpecParser.ParseIndexList(1, _panelObjects(26).V(0), GlobalSettings.FirstRowIndex, _analysis.NumVars1, _method1Columns, False, "")
                SpecParser.ParseIndexList(1, _panelObjects(27).V(0), GlobalSettings.FirstRowIndex, _analysis.NumVars2, _method2Columns, False, "")
                If numGroupVars = 0 Then _footnote = StringTable.ReadString(939038) : GoTo NoDataFound
                If numGroupVars > 1 Then _footnote = StringTable.ReadString(939135) : GoTo NoDataFound
                If _analysis.NumVars1 = 0 Then _footnote = StringTable.ReadString(938662) : GoTo NoDataFound
                If _analysis.NumVars1 > 1 Then _footnote = StringTable.ReadString(938761) : GoTo NoDataFound
                If _analysis.NumVars2 = 0 Then _footnote = StringTable.ReadString(938850) : GoTo NoDataFound
                If _analysis.NumVars2 > 1 Then _footnote = StringTable.ReadString(938949) : GoTo NoDataFound
                _analysis.Layout = 3
                ' Only the grouped layout takes MeanDiffType from the panel, while the other two
                ' fix it at 0.
                _analysis.MeanDiffType = CInt(_panelObjects(30).V(0))
                _analysis.LoaCiType = CInt(_panelObjects(31).V(0))
                _enableFourthPlot = CInt(_panelObjects(69).V(0))
        End Select
        ListSamples.LoadDefaultSizes(_bandCount, 0)

        _analysis.CILevel = SpecialFunctions.ToDouble2(_panelObjects(53).V(0))

        ' One multiplier from panel 51 is copied into the agreement limits and all three
        ' z-multipliers, so the limits and the per-variable z values all use the same width.
        _analysis.Agr.LmtMultiplier = SpecialFunctions.ToDouble2(_panelObjects(51).V(0))
        _analysis.D.ZMult = SpecialFunctions.ToDouble2(_panelObjects(51).V(0))
        _analysis.X.ZMult = SpecialFunctions.ToDouble2(_panelObjects(51).V(0))
        _analysis.Y.ZMult = SpecialFunctions.ToDouble2(_panelObjects(51).V(0))

        ' AlphaAssumptions and Alpha (set below) both come from panel 41, so they always hold the
        ' same value.
        _analysis.AlphaAssumptions = SpecialFunctions.ToDouble2(_panelObjects(41).V(0))

        _enableFirstPlot = CInt(_panelObjects(63).V(0))
        _enableSecondPlot = CInt(_panelObjects(64).V(0))
        _colorIndex = CInt(_panelObjects(65).V(0))

        _marginBottom = CInt(_panelObjects(21).V(0))
        _marginRight = CInt(_panelObjects(22).V(0))
        _zoomLevel = CInt(_panelObjects(23).V(0))
        _marginLeft = CInt(_panelObjects(40).V(0))


        ' The row count sizes the _subjects array further down.
        _analysis.NumRows = ProcDataHelpers.GetNonEmptyRowCount()


        ' ValuePrecision is set to 2 just before the test, so the Else branch is always taken and
        ' it stays 2.
        ValuePrecision = 2
        If ValuePrecision = 1 Then
            ValuePrecision = 0
        Else
            ValuePrecision = 2
        End If
        _analysis.Alpha = SpecialFunctions.ToDouble2(_panelObjects(41).V(0))

        ' CILevel is a percentage, so a level of 95 gives CIAlpha = 1 - 0.95 = 0.05.
        _analysis.CIAlpha = 1.0# - (_analysis.CILevel / 100.0#)
        ' With CIAlpha 0.05, the normal quantile of 0.025 is about -1.96, and Abs gives the
        ' two-sided z of 1.96. The X and Y copies reuse it.
        _analysis.D.ZCIAlpha = Math.Abs(DistributionFunctions.NormalQuantile(_analysis.CIAlpha / 2.0#))
        _analysis.X.ZCIAlpha = _analysis.D.ZCIAlpha
        _analysis.Y.ZCIAlpha = _analysis.D.ZCIAlpha
        _analysis.Agr.CIAlpha = _analysis.CIAlpha
        ' CLAlphaStr is the CI level as text, formatted with a pattern read from the string table.
        _analysis.CLAlphaStr =
        Format(_analysis.CILevel, StringTable.ReadString(119942))

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))

        AutoReportModule.ResetDocumentState(_stainType)
        ChartHelpers.PollForCancel()
        ' _rulerCount is reset to 0 before the analysis, and ReadSectionList below receives its
        ' value as it stands after the layout routine.
        _rulerCount = 0

        ' Corr starts as the global empty marker, so it reads as not computed unless a later step
        ' fills it.
        _analysis.Corr = GlobalSettings.EmptyValue

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(939222))

        ' ReDim to NumRows gives NumRows + 1 subject slots, indexed 0 to NumRows.
        ReDim _subjects(_analysis.NumRows)
        _normTestIndex = 0

        ' The subject and measurement counts start at zero before the layout routine runs.
        _analysis.NumSubjects = 0
        _analysis.NumMeasurements = 0

        _stainType.Ptt.Title = StringTable.ReadString(851734)

        ' Layout 1 pairs RunAnalysis with WriteReport, while layouts 2 and 3 each run their own
        ' compute step and then share FillReportSections.
        Select Case _analysis.Layout
            Case 1
                RunAnalysis()
                WriteReport()
            Case 2
                ComputeStatistics()
                FillReportSections()
            Case 3
                ComputeAgreement()
                FillReportSections()
        End Select
        AutoReportModule.ReadSectionList(0, _rulerCount, _sectionLists, _sectionNotes)

        _panel.BuildProcSettingsReport(1, _stainType)

' Normal completion and the error handler both end here, restoring the output view and the default
' cursor.
exitmod:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub

' Resume exitmod clears the error state and sends control to the shared cleanup.
ErrorFound:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume exitmod

' Reached only by the GoTo from a failed count check. It resets the cursor, shows _footnote as a
' fatal message and then runs to End Sub without passing through exitmod.
NoDataFound:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(_footnote)

    End Sub

End Class
End Namespace
