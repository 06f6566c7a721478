' Builds a summary report from the settings on a panel form, writing one pass of report output for
' each variable picked in the panel's index list. LoadReport reads every panel value into the
' fields, checks the few inputs that can stop the run, and then loops over the selected variables.
' For each one, ProcessPage runs the computation that fits the chosen method, and the enabled
' report parts are then written in a fixed order. Any step that sets _errorMessage ends the loop
' through M_Err2, so later steps can rely on the earlier ones having succeeded.
Namespace Reporting
Partial Friend NotInheritable Class SummaryReport
    Dim _currentValue As Object
    Dim _labelNames(1) As String
    Dim _outputLabels() As String
    Dim _firstRow As Integer
    Dim _lastRow As Integer
    Dim _sectionIndex As Integer
    ''' <summary>
    ''' Variable numbers parsed from panel object 2, read from index 1 up to _lastRow, one per pass
    ''' of the main loop.
    ''' </summary>
    Dim _indexBuffer() As Integer
    Dim _errorState As Reporting2.HeType
    Dim _varInfo As AppEnums.VarInfoType
    Dim _missingValue As Object
    Dim _sectionList(1) As Reporting2.SectionListType
    Dim _rowCell As Values.ValueType
    Dim _cellValue As Values.ValueType
    Dim _groupCount As Integer
    Dim _levelCount As Integer
    Dim _dataCount As Integer
    Dim _summaryStats As Analysis2.AnalysisState
    Dim _resultRows(6) As Analysis2.EvaluationState
    ''' <summary>
    ''' Stays empty while the run is fine; any non-empty text stops the report at the next check.
    ''' </summary>
    Dim _errorMessage As String
    Dim _panelObjects() As Reporting2.PanelObjType
    Dim _panelForm As ZENDEZO.PanelFrm
    Dim _markerIndex As Integer
    Dim _pageNumber As Integer
    Dim _rowStep As Integer
    Dim _columnStep As Integer
    Dim _showResultTable As Integer
    Dim _showChartRows As Integer
    Dim _showSubsetReport As Integer
    Dim _showLinePlot As Integer
    Dim _rulers(2) As Reporting2.RulerType
    Dim _rowFields() As Object
    Dim _titleSuffix As String
    Dim _numberFormat As String
    Dim _defaultFormat As String
    Dim _decimalFormat As String
    Dim _noValueText As String
    Dim _valueFormat As String
    Dim _percentFormat As String
    Dim _decimalPlaces As Integer
    Dim _reportName As String
    Dim _referenceValue As Double
    Dim _limitValue As Double
    Dim _precisionDigits As Integer
    Dim _outputKind As MatrixPrintHelpers.Defaults
    Dim _outputMode As MatrixPrintHelpers.OutputTarget
    Dim _chartTitle As String
    Dim _maxGroup As Integer
    ''' <summary>
    ''' Only entries 1 to 4 are filled, from panel objects 41 to 44; entry 0 is left unused.
    ''' </summary>
    Dim _selectionFlags(4) As Integer

    Friend Sub LoadReport(ByRef procId As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
        GlobalSettings.UpdateErrorCode = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        _panelObjects = panelObjects 'Panel-Objekt
        _panelForm = panelForm 'Panel
        ' The handler is set only after the cursor and the panel references are in place, so those
        ' first steps are not covered by it.
        On Error GoTo M_Err

        StringTables2.LoadStringTable(procId, _outputLabels)

        AutoReportModule.InitRuler(_errorState.TitleRuler)
        InitializeRulers()
        _sectionIndex = 0
        GlobalSettings.CurrentSheetFormat.Anchored = 0
        _dataCount = ProcDataHelpers.GetNonEmptyRowCount
        _titleSuffix = ""
        _summaryStats.Method = CInt(_panelObjects(1).V(0))

        ' Fills _indexBuffer and sets _lastRow to the number of entries, which fixes how many
        ' times the main loop runs.
        SpecParser.ParseIndexList(1, _panelObjects(2).V(0), GlobalSettings.FirstRowIndex, _lastRow, _indexBuffer, False, "")
        _summaryStats.Phase = CInt(_panelObjects(3).V(0))
        Select Case _summaryStats.Phase
            Case Analysis2.Phase.Start
                _summaryStats.LabelPrimary = StringTable.ReadString(207229)
                _summaryStats.LabelSecondary = StringTable.ReadString(207229)
            Case Analysis2.Phase.Middle
                _summaryStats.LabelPrimary = StringTable.ReadString(11769)
                _summaryStats.LabelSecondary = StringTable.ReadString(11769)
            Case Analysis2.Phase.Late
                _summaryStats.LabelPrimary = StringTable.ReadString(818384)
                _summaryStats.LabelSecondary = StringTable.ReadString(818384)
            Case Analysis2.Phase.Final
                _summaryStats.LabelPrimary = StringTable.ReadString(1366383)
                _summaryStats.LabelSecondary = StringTable.ReadString(1366402)
                ' Only the Final phase with the Basic method needs the numeric value from panel
                ' object 4; blank or non-numeric text stops the whole report before any output is
                ' written.
                If _summaryStats.Method = Analysis2.Method.Basic Then
                    Dim valueText As String = _panelObjects(4).V(0)
                    If Trim(valueText) = "" Or Not IsNumeric(valueText) Then
                        _errorMessage = StringTable.ReadString(1366439)
                        GoTo M_Err2
                    Else
                        _summaryStats.Delta = SpecialFunctions.ToDouble2(valueText)
                    End If
                End If
        End Select
        _summaryStats.Layout = CInt(_panelObjects(5).V(0))
        _summaryStats.Arrangement = CInt(_panelObjects(6).V(0))
        _showResultTable = CInt(_panelObjects(8).V(0))
        _showChartRows = CInt(_panelObjects(9).V(0))
        _showSubsetReport = CInt(_panelObjects(10).V(0))
        For i = 1 To 4
            _selectionFlags(i) = _panelObjects(40 + i).V(0)

        Next

        ' Result row 1 applies to the Basic and Refined methods, rows 4 to 6 apply only to Basic,
        ' and rows 2 and 3 are always read.
        If _summaryStats.Method = Analysis2.Method.Basic Or _summaryStats.Method = Analysis2.Method.Refined Then
            _resultRows(1).Code = _panelObjects(11).V(0)
        End If
        _resultRows(2).Code = _panelObjects(12).V(0)
        _resultRows(3).Code = _panelObjects(13).V(0)
        If _summaryStats.Method = Analysis2.Method.Basic Then
            _resultRows(4).Code = _panelObjects(14).V(0)
            _resultRows(5).Code = _panelObjects(15).V(0)
            _resultRows(6).Code = _panelObjects(16).V(0)
        End If

        _referenceValue = SpecialFunctions.ToDouble2(_panelObjects(17).V(0))
        ' The value must lie strictly between 0 and 1, otherwise 0.05 is used; for example 0.1 is
        ' kept, while 0 or 1.5 becomes 0.05.
        _referenceValue = IIf(_referenceValue <= 0 Or _referenceValue >= 1, 0.05, _referenceValue)

        _limitValue = SpecialFunctions.ToDouble2(_panelObjects(18).V(0))
        ' Zero or negative input falls back to 5000; any positive value is kept as it is.
        _limitValue = IIf(_limitValue <= 0, 5000, _limitValue)

        ListSamples.LoadDefaultSizes(_markerIndex, _pageNumber)

        _outputKind = _panelObjects(45).V(0)
        _outputMode = _panelObjects(46).V(0)
        _chartTitle = _panelObjects(48).V(0)
        _precisionDigits = _panelObjects(49).V(0)
        _maxGroup = _panelObjects(50).V(0)

        _numberFormat = ListSamples.BuildPatternForLevel(_panelObjects(21).V(0), _decimalPlaces)
        _defaultFormat = ListSamples.BuildPatternForLevel(_panelObjects(22).V(0), _decimalPlaces)
        _decimalFormat = ListSamples.BuildPatternForLevel(_panelObjects(23).V(0), _decimalPlaces)
        _noValueText = ListSamples.BuildPatternForLevel(_panelObjects(24).V(0), _decimalPlaces)
        _valueFormat = ListSamples.BuildPatternForLevel(_panelObjects(25).V(0), _decimalPlaces)
        _percentFormat = ListSamples.BuildPatternForLevel(_panelObjects(26).V(0), _decimalPlaces)

        _showLinePlot = CInt(_panelObjects(30).V(0))
        _rowStep = 31
        _columnStep = 32
        _decimalPlaces = 2
        AutoReportModule.ResetDocumentState(_errorState)
        ChartHelpers.PollForCancel()
        ' Each pass handles one selected variable; the error message is checked after each step
        ' that can set it, so later steps never run on a failed computation.
        For i = 1 To _lastRow
            ProcessPage(i)
            If _errorMessage <> "" Then GoTo M_Err2
            PropagateNodes()
            If _errorMessage <> "" Then GoTo M_Err2
            _errorState.Ptt.Title = StringTable.ReadString(302378)
            ' With a single variable, its title goes in the page header, because no per-variable
            ' suffix is added to the section titles.
            If _lastRow = 1 Then
                _errorState.Ptt.Line1a = StringTable.ReadString(294197)
                _errorState.Ptt.Line1b = _summaryStats.Title
            End If
            If _showResultTable Then
                BuildResultTable()
            End If
            ' The counter is zeroed here, so the check below sees only the sections added by the
            ' steps that follow.
            _sectionIndex = 0
            If _showLinePlot Then
                BuildLinePlot()
            End If
            If _errorMessage <> "" Then GoTo M_Err2
            If _sectionIndex > 0 Then
                'Ruler
                AutoReportModule.SetTabs(_rulers(0), 2, 0.5, 4, 0, 0)
                _errorState.TitleRuler = _rulers(0)
                _errorState.PictureSizeFlag = 12
                _errorState.FirstSectionTitle = 1
                AutoReportModule.SyncState(_sectionIndex, StringTable.ReadString(729193) & _titleSuffix, 2, 1, 1, _labelNames, _firstRow, _outputLabels, _rulers, _sectionList, _errorState)
                AutoReportModule.ReadSectionList(0, _firstRow, _sectionList, _outputLabels)
                AutoReportModule.WriteBlankLine(_errorState)
            End If
            If _showChartRows Then
                BuildChartRows()
            End If
            ' A statistics line is written for every tier from Primary through Last, whichever
            ' parts are enabled.
            For statTier = Analysis2.Tier.Primary To Analysis2.Tier.Last
                WriteStatLine(statTier)
            Next
            If _showSubsetReport Then
                BuildSubsetReport()
                ' The simple report is added only for the Basic method, and only when the subset
                ' report is enabled.
                If _summaryStats.Method = Analysis2.Method.Basic Then
                    BuildSimpleReport()
                End If
            End If
        Next i
        _panelForm.BuildProcSettingsReport(1, _errorState)
' Both a normal finish and the generic error handler end here, so the output view is restored and
' the cursor is reset either way.
M_Exit:
        AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
M_Err:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        ' Unexpected runtime errors show the generic message and then go on to the shared exit.
        Resume M_Exit
M_Err2:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowFatalMessage(_errorMessage)
    End Sub

    Private Sub ProcessPage(ByVal index As Integer)
        ' The variable for this pass comes from the parsed index list; the row count and title
        ' that follow are both based on it.
        _cellValue.VarNo = _indexBuffer(index)
        _summaryStats.Rows = ProcDataHelpers.FindLastFilledRow(_cellValue.VarNo, _dataCount)
        _summaryStats.Title = ProcDataHelpers.FormatValueLabel(_markerIndex, 0, 0, _cellValue.VarNo)
        ' When several variables are reported, the title is wrapped between two fixed strings, and
        ' that suffix is added to section titles so each section names its variable.
        If _lastRow > 1 Then
            _titleSuffix = StringTable.ReadString(49839) & _summaryStats.Title & StringTable.ReadString(37224)
        End If
        ' Basic computes summary statistics and then the rank correlation, while Refined and
        ' Complete use model selection; any other method skips straight to Evaluate.
        Select Case _summaryStats.Method
            Case Analysis2.Method.Basic
                ComputeSummaryStats(index)
                ' A failure in the summary statistics leaves the sub before both the rank
                ' correlation and Evaluate, and the caller then stops on the message.
                If _errorMessage <> "" Then Exit Sub
                ComputeRankCorrelation()
            Case Analysis2.Method.Refined, Analysis2.Method.Complete
                ComputeModelSelection(index)
        End Select
        Evaluate()
    End Sub

End Class
End Namespace
