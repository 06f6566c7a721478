' Reads the settings in a panel's option objects, builds the variable list for a two-stage
' regression, and writes a report with optional plots and tables. The panel objects and calling
' form are copied into class fields. Variable lists are loaded from panel rows 1 to 4 and their
' counts are checked. The model's Vars array is then filled in a fixed order: dependent variable,
' intercept, Xex, Ven and Xiv, with first and last slots recorded for each group. Report switches
' are copied into class fields before a loop over dependent variables, where each pass reads the
' data, estimates the model and, if estimation succeeded, writes the selected plots and sections.
' Failed checks jump to ErrorExit with a message, and runtime errors go to ErrorTrap, which
' resumes at NormalExit.
Namespace Reporting
Partial Friend NotInheritable Class TwoStageRegression

    '  This subroutine launches the two-stage regression report.

    Friend Sub BuildPanelReport(ByRef NumOutWmfs As Integer, ByRef WmfObjPanel() As Reporting2.PanelObjType, ByRef RenlevoParentPanel As ZENDEZO.PanelFrm)

        'Arguments:
        '  NumOutWmfs must be declared as an Integer.
        '  WmfObjPanel() holds the panel objects that define the variables and options.
        '  RenlevoParentPanel is the form that called the routine.

        Dim i_WmfType As RegressionModule.WmfNameType  'List of wmf names displayed in the output

        '  Rows of WmfObjPanel that hold the number format options.
        Dim formatRows() As Integer

        '  Used to address the Vars(NumVars) array.
        Dim k_Var As Integer

        '  Loop index variables.
        Dim i, n As Integer
        Dim firstCol, col As Integer

        Dim histTitle, axisLabel, probLabel As String

        ' Later steps in this routine read option rows through _panelObjects and write notes and
        ' headers through _panelForm, so both must be set before anything else uses them.
        _panelObjects = WmfObjPanel
        _panelForm = RenlevoParentPanel
        AutoReportModule.InitRuler(_heOutput.TitleRuler)

        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0

        ReDim _auxLabels(4)
        ReDim _altLabels(4)

        ' From here on, any runtime error goes to ErrorTrap, which shows a general message and
        ' resumes at NormalExit so the output view and cursor are restored.
        On Error GoTo ErrorTrap

        LoadMessageTable()

        ListSamples.LoadDefaultSizes(_scratchU, 0)

        ' Panel rows 1 to 4 hold the dependent, Xex, Ven and Xiv selections, and the counts tested
        ' just below are the ones passed here.
        ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _regressorOffset, _model.YVars)
        ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, _model.NumXexVars, _model.XexVars)
        ProcDataHelpers.InitializeFactors(_panelObjects(3).V(0), 0, 0, _model.NumVenVars, _model.VenVars)
        ProcDataHelpers.InitializeFactors(_panelObjects(4).V(0), 0, 0, _model.NumXivVars, _model.XivVars)

        ' A value of 0 in row 5 means an intercept is included and any other value omits it, so
        ' _model.Intercept is always 1 or 0 and can be added into NumVars.
        Select Case _panelObjects(5).V(0)
            Case 0
                _model.Intercept = 1
            Case Else
                _model.Intercept = 0
        End Select

        'Test these parameters
        If _regressorOffset = 0 Then
            ' Exactly one dependent variable is accepted, since zero or more than one stops with a
            ' message, so the per-dependent loop below makes a single pass.
            _errorMessage = StringTable.ReadString(1401492)
            GoTo ErrorExit
        ElseIf _regressorOffset > 1 Then
            _errorMessage = StringTable.ReadString(1401591)
            GoTo ErrorExit
        End If

        ' Ven and Xiv each need at least one variable, while Xex has no count check and may be
        ' empty.
        If _model.NumVenVars = 0 Then
            _errorMessage = StringTable.ReadString(1401670)
            GoTo ErrorExit
        End If

        If _model.NumXivVars = 0 Then
            _errorMessage = StringTable.ReadString(1401793)
            GoTo ErrorExit
        End If

        ' Row 211 equal to 1 gives precision 0 and any other value gives 2, and this picks which
        ' default format string is used below.
        _outputPrecision = CInt(_panelObjects(211).V(0)) 'Save option chosen.

        If _outputPrecision = 1 Then
            _outputPrecision = 0
        Else
            _outputPrecision = 2
        End If

        '  Set the number format of each output item.
        formatRows = New Integer() {0, 190, 195, 191, 192, 193, 194, 196, 197, 198}
        ' formatRows maps output item n to its panel row: item 1 reads row 190, item 2 row 195,
        ' item 3 row 191, and so on. Element 0 is only a placeholder so that n starts at 1. A
        ' choice of 0 takes a default string, and a choice k above 0 builds a mask from k-1, so
        ' choice 3 calls BuildNumberMask(2, 20, True).
        For n = 1 To 9
            _scratchIndex = CInt(_panelObjects(formatRows(n)).V(0))
            Select Case _scratchIndex
                Case 0
                    If _outputPrecision = 2 Then
                        _numberFormats(n) = StringTable.ReadString(181898)
                    Else
                        _numberFormats(n) = StringTable.ReadString(2885)
                    End If
                Case Else
                    _numberFormats(n) = CurveFitting.BuildNumberMask(_scratchIndex - 1, 20, True)
            End Select
        Next n

        '  Compute the total number of variables including intercept.
        _model.NumVars = _regressorOffset + _model.Intercept + _model.NumXexVars + _model.NumVenVars + _model.NumXivVars

        ' For one Y, an intercept, 2 Xex, 1 Ven and 2 Xiv, NumVars is 1+1+2+1+2 = 7, and XexVars
        ' is enlarged to that size while keeping its entries.
        ReDim Preserve _model.XexVars(_model.NumVars)

        '  Set up pointers to beginning and ending variables in each category.
        ReDim _model.Vars(_model.NumVars)
        ' Collab runs from 0 to NumVars because slot 0 receives a header label, and TypeStr has
        ' one slot more than NumVars.
        ReDim _model.Collab(_model.NumVars)
        ReDim _model.TypeStr(_model.NumVars + 1)

        ' k_Var is the running slot in Vars, and slot 1 always holds the dependent variable. A
        ' group with no members keeps 0 as its first and last marker.
        k_Var = 1
        _model.iXex_First = 0
        _model.iXex_Last = 0
        _model.iXiv_First = 0
        _model.iXiv_Last = 0
        _model.iVen_First = 0
        _model.iVen_Last = 0

        '  Y Vars have Var.VarID = 1
        _model.iY = 1
        _model.Vars(k_Var) = CType(_model.YVars(_model.iY).Clone, Factors.FactorType)

        ' VarId records each slot's category: 1 for Y, 2 for the intercept, 3 for Xex, 4 for Ven
        ' and 5 for Xiv.
        _model.Vars(k_Var).Var.VarId = 1

        '  The intercept comes first among the Xex regressors.
        If _model.Intercept Then
            ' The intercept takes slot 2 with VarNo 0, so it refers to no data column. It is the
            ' first and last Xex entry until real Xex variables move iXex_Last.
            k_Var += 1
            _model.iXex_First = k_Var
            _model.iXex_Last = k_Var
            With _model.Vars(k_Var)
                .Var.VarNo = 0
                .VarName = StringTable.ReadString(341265)
                .VarLabel = StringTable.ReadString(341265)
                .Var.VarId = 2
            End With
            _model.TypeStr(k_Var) = StringTable.ReadString(1401920)
        End If

        For i = 1 To _model.NumXexVars
            k_Var += 1
            ' When an intercept is present, iXex_First already points at slot 2, so only without
            ' one does the first Xex variable set it. In the earlier example the slots are
            ' intercept 2, Xex 3 and 4, Ven 5, and Xiv 6 and 7.
            If i = 1 Then
                If _model.Intercept = 0 Then
                    _model.iXex_First = k_Var
                End If
            End If
            _model.iXex_Last = k_Var

            _model.Vars(k_Var) = CType(_model.XexVars(i).Clone, Factors.FactorType)

            _model.Vars(k_Var).Var.VarId = 3
            _model.TypeStr(k_Var) = StringTable.ReadString(1401920)
        Next i

        For i = 1 To _model.NumVenVars
            k_Var += 1
            If i = 1 Then
                _model.iVen_First = k_Var
            End If
            _model.iVen_Last = k_Var

            _model.Vars(k_Var) = CType(_model.VenVars(i).Clone, Factors.FactorType)

            _model.Vars(k_Var).Var.VarId = 4
            _model.TypeStr(k_Var) = StringTable.ReadString(1401939)
        Next i

        For i = 1 To _model.NumXivVars
            k_Var += 1
            If i = 1 Then
                _model.iXiv_First = k_Var
            End If
            _model.iXiv_Last = k_Var
            _model.Vars(k_Var) = CType(_model.XivVars(i).Clone, Factors.FactorType)

            _model.Vars(k_Var).Var.VarId = 5
            _model.TypeStr(k_Var) = StringTable.ReadString(1401960)
        Next i

        'Create labels
        _scratchV = 0
        _rowWeight = 1.0R
        ' Slot 0 of Collab gets a header label from the message table, and slots 1 to NumVars get
        ' display names in the loop below.
        _model.Collab(0) = _messageTable(32)

        ReDim _model.VT(_model.NumVars)

        '  Determine the maximum value of the variable numbers.
        _dataColumnCount = 0
        ' _dataColumnCount ends as the largest VarNo over all slots, and the intercept's VarNo of
        ' 0 never raises it.
        For k_Var = 1 To _model.NumVars
            _model.Collab(k_Var) = ProcDataHelpers.GetVarDisplayName(_model.Vars(k_Var), _scratchU, 0)
            _model.VT(k_Var) = _model.Vars(k_Var).Var

            '  Determine the maximum value of the variable numbers.
            If _dataColumnCount < _model.Vars(k_Var).Var.VarNo Then _dataColumnCount = _model.Vars(k_Var).Var.VarNo

        Next k_Var

        '  Check report options
        _scratchM = CInt(_panelObjects(213).V(0)) 'Save option chosen.
        ' Each switch is copied into a class field, and a nonzero value enables the matching plot
        ' or report section in the loop below.
        _scratchL = CInt(_panelObjects(212).V(0)) 'Save option chosen.
        _scratchK = CInt(_panelObjects(225).V(0)) 'Save option chosen.
        _scratchI = CInt(_panelObjects(226).V(0)) 'Save option chosen.
        _scratchH = CInt(_panelObjects(214).V(0)) 'Save option chosen.
        _scratchO = CInt(_panelObjects(215).V(0)) 'Save option chosen.
        _showDetail = CInt(_panelObjects(223).V(0)) 'Save option chosen.
        _scratchF = CInt(_panelObjects(216).V(0)) 'Save option chosen.
        _scratchP = CInt(_panelObjects(222).V(0)) 'Save option chosen.
        _scratchJ = CInt(_panelObjects(232).V(0)) 'Save option chosen.
        _scratchN = CInt(_panelObjects(231).V(0)) 'Save option chosen.
        _scratchR = CInt(_panelObjects(233).V(0)) 'Save option chosen.
        _scratchQ = CInt(_panelObjects(234).V(0)) 'Save option chosen.

        _scratchD = ProcDataHelpers.GetNonEmptyRowCount()
        ' If there are no non-empty rows, the report stops here, before the output document is
        ' reset.
        If _scratchD < 1 Then
            _errorMessage = _messageTable(27) 'No Rows
            GoTo ErrorExit
        End If
        _totalRows = _scratchD

        ChartHelpers.PollForCancel()
        ' The document and rulers are reset only after every check above has passed.
        AutoReportModule.ResetDocumentState(_heOutput)
        InitializeRulers()

        'Loop for the dependent variables.
        For _scratchW = 1 To _regressorOffset

            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messageTable(143))

            ' ReadDataRows reports problems through _errorMessage, which is tested right after, so
            ' a failed read skips estimation.
            ReadDataRows()

            If Len(_errorMessage) > 0 Then GoTo ErrorExit

            EstimateTwoStage()

            _scratchC = 0
            _scratchB = 0

            ' Plots and sections are produced only when _status is -1 and _scratchS is 0 after
            ' estimation. Otherwise the pass writes nothing here but still reaches the page-break
            ' step.
            If _status = -1 And _scratchS = 0 Then

                ValidateInput()

                If Len(_errorMessage) > 0 Then GoTo ErrorExit

                ComputeDiagnostics()
                ChartHelpers.PollForCancel()

                StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, _messageTable(140))

                'Initialize the wmf names
                i_WmfType.AllocateWmfNames(5)

                If _scratchR <> 0 Then
                    BuildResidualPlot(0, 4, 124, 125, 210, i_WmfType)
                End If

                If _scratchQ <> 0 Then
                    If _model.Intercept = 1 Then
                        ' Xex columns start at 3 when the intercept occupies slot 2, otherwise at
                        ' 2, so the intercept gets no plot. With an intercept and 2 Xex, columns 3
                        ' and 4 are plotted.
                        firstCol = 3
                    Else
                        firstCol = 2
                    End If
                    For col = firstCol To firstCol + _model.NumXexVars - 1
                        ChartHelpers.PollForCancel()
                        BuildResidualPlot(col, 5, 24, 25, 210, i_WmfType)
                    Next col
                End If

                If _scratchJ <> 0 Then
                    histTitle = StringTable.ReadString(922535) & _model.Collab(1)
                    axisLabel = StringTable.ReadString(566612) & _model.Collab(1)
                    ' The histogram and the probability plot each sort the first NumRowsNoMissing
                    ' values of _yColumn before drawing, and Collab(1), the dependent variable's
                    ' name, is used in their labels.
                    ArraySorter.SortLeadingDoubles(_model.NumRowsNoMissing, _yColumn)
                    PlotRenderer2.ShowHistogram("", _panelObjects(254).V(0), CInt(_panelObjects(255).V(0)), _panelObjects(254).PlotSubType, i_WmfType.Wmf(1).NumPlots, i_WmfType.Wmf(1).WmfName, _model.NumRowsNoMissing, _scratchE, histTitle, axisLabel, _panelForm, 0)
                    ChartHelpers.PollForCancel()
                End If

                If _scratchN <> 0 Then
                    probLabel = StringTable.ReadString(566612) & _model.Collab(1)
                    ArraySorter.SortLeadingDoubles(_model.NumRowsNoMissing, _yColumn)
                    PlotRenderer2.ShowProbPlot(_panelObjects(258), _panelObjects(259), _scratchU, i_WmfType.Wmf(1).NumPlots, i_WmfType.Wmf(1).WmfName, _model.NumRowsNoMissing, _yColumn, probLabel, _panelForm, 1, 0.0R, 0)
                End If

                ChartHelpers.PollForCancel()

                '  Set the other items in the overview information.
                _heOutput.Ptt.Title = StringTable.ReadString(1401981)
                _heOutput.Ptt.Line1a = StringTable.ReadString(583102)
                _heOutput.Ptt.Line1b = _model.Collab(1)

                ' ActiveFlag is cleared before the sections are written, and it is set to -1 only
                ' around the page break between passes.
                GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

                ' Each enabled section is written in this fixed order, whatever order its switches
                ' were read in.
                If _scratchM <> 0 Then
                    WriteSummary()
                End If

                If _scratchL <> 0 Then
                    WriteVariableStatistics()
                End If

                If _scratchO <> 0 Then
                    WriteTwoStageCoefficients()
                End If

                If _scratchK <> 0 Then
                    WriteCoefficientTable()
                End If

                If _scratchI <> 0 Then
                    WriteStageResults()
                End If

                If _scratchF <> 0 Then
                    WriteSummaryTable()
                End If

                If _scratchP <> 0 Then
                    WriteRegressionTable()
                End If

                ' Stored plot groups are added in the order Wmf 4, then 5, then 1. Each group is
                ' added only if it holds at least one plot, with FirstSectionTitle set to 1 before
                ' it.
                If i_WmfType.Wmf(4).NumPlots > 0 Then
                    _heOutput.FirstSectionTitle = 1
                    AutoReportModule.SyncState(i_WmfType.Wmf(4).NumPlots, StringTable.ReadString(1279296), 17, 18, 3, i_WmfType.Wmf(4).WmfName, _pageLength, _messageTable, _rulers, _sectionList, _heOutput)
                End If

                If i_WmfType.Wmf(5).NumPlots > 0 Then
                    _heOutput.FirstSectionTitle = 1
                    AutoReportModule.SyncState(i_WmfType.Wmf(5).NumPlots, StringTable.ReadString(1289560), 17, 18, 3, i_WmfType.Wmf(5).WmfName, _pageLength, _messageTable, _rulers, _sectionList, _heOutput)
                End If

                If i_WmfType.Wmf(1).NumPlots > 0 Then
                    _heOutput.FirstSectionTitle = 1
                    AutoReportModule.SyncState(i_WmfType.Wmf(1).NumPlots, StringTable.ReadString(1159563), 17, 18, 3, i_WmfType.Wmf(1).WmfName, _pageLength, _messageTable, _rulers, _sectionList, _heOutput)
                End If
            End If

            ' A page break goes between dependent variables but never after the last one.
            If _scratchW < _regressorOffset Then
                GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                AutoReportModule.HandlePageBreak(_heOutput)
                GlobalSettings.CurrentSheetFormat.Anchored = 0
            End If

            ChartHelpers.PollForCancel()
        Next _scratchW

        '  Print the printer control section
        ProcDataHelpers.WriteReportHeader(_panelForm, _heOutput, "")

        ' The report header and the procedure settings are written once, after all passes.
        _panelForm.BuildProcSettingsReport(1, _heOutput)

NormalExit:
        AutoReportModule.RestoreOutputView(True)

        Cursor.Current = Cursors.Default

        Exit Sub
' Runtime errors land here and then resume at NormalExit, which restores the output view.
ErrorTrap:  '  This section handles any errors that might occur.
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume NormalExit
' Failed checks land here and show the message set above before leaving the routine.
ErrorExit:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(_errorMessage)
    End Sub

End Class
End Namespace
