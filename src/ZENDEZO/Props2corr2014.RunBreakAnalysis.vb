' Runs a cross-tab break analysis from a panel's input values and produces its report through
' fields shared with the rest of the partial class. The routine stores the panel list, count and
' form in fields, prepares a ruler and a hypothesis table, and reads group sizes and an input type
' from fixed panel slots. Input type 0 builds one table from four observed values with a single
' LoadPanelData call. Any other type builds lists of column and row factors and calls
' LoadPanelData once per column/row pair. Failures set _crossTab.ErrorFlag and jump to Finished,
' runtime errors go to ErrorHandler, and every exit restores the saved global font size and right
' margin.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class Props2corr2014

#Region "Local Variables"
#End Region

    ''' <summary>
    ''' The arguments are copied into _totalCount, _panelObjects and _panelForm so that
    ''' LoadPanelData and the other members can use them. The panel array must reach index 442,
    ''' which is read directly below.
    ''' </summary>
    Friend Sub RunBreakAnalysis(ByRef PanelListCount1 As Integer, ByRef PanelInp1 As Reporting2.PanelObjType(), ByRef FilePanelForm2 As PanelFrm)

#Region "Local Variables"
        Dim XByVar1, YByVar1 As Integer
#End Region

        _totalCount = PanelListCount1
        Dim ItemIndex1 As Integer = 339
        Dim ItemIndex2 As Integer = 351
        Dim ItemIndex3 As Integer = 349
        Dim ItemIndex4 As Integer = 350
        _panelObjects = PanelInp1
        _panelForm = FilePanelForm2

        Call AutoReportModule.InitRuler(_header.TitleRuler)
        ' New RulerType(15) creates sixteen entries, 0 through 15, and only entry 1 receives tab
        ' stops here.
        _rulers = New Reporting2.RulerType(15) {}
        Call AutoReportModule.SetTabs(_rulers(1), 7, 0.5, 1.5, 2.75, 4.0, 5.25, 6.5, 7.0, 0, 0, 0, 0, 0, 0, 0)

        _options.HypoCount = 200
        ' The bound HypoCount gives 201 elements, indices 0 through 200.
        _options.HypoTable = New AnalysisModels.HypoType(_options.HypoCount) {}

        ' Both values are captured before On Error is set, so the success, ErrorHandler and
        ' Finished paths can each put them back.
        _savedValueFontSize = GlobalSettings.ValueFontSize
        _savedRightMarginValue = GlobalSettings.RightMarginValue

        ' From here on, a runtime error branches to ErrorHandler, which restores the globals and
        ' resumes at NormalEnd.
        On Error GoTo ErrorHandler

        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0

        _startRow = 0
        ' _startRow becomes 1 if either of the two groups has a nonzero size or offset. For
        ' example, sizes 0,0 with offsets 0,2 give 1, while all zeros leave it at 0.
        For I = 0 To 1
            _groupSizes(I) = _panelObjects(268 + I).V(0)
            _groupOffsets(I) = _panelObjects(334 + I).V(0)
            If Not (_groupSizes(I) = 0 And _groupOffsets(I) = 0) Then
                _startRow = 1
            End If
        Next I

        Call StringTables2.LoadStringTable(PanelListCount1, _labelNames)

        _crossTab.ErrorFlag = 0

        _crossTab.InputType = _panelObjects(108).V(0)
        _rowCount = _panelObjects(88).V(0)
        ' A nonzero row count clears _sourceName before LoadCrossTabSettings runs.
        If _rowCount <> 0 Then _sourceName = ""
        LoadCrossTabSettings()

        Select Case _crossTab.InputType

            Case 0

                ' Case 0 zeroes the two settings saved above. They are written back after the
                ' settings report, and also on the Finished and ErrorHandler paths.
                GlobalSettings.ValueFontSize = 0
                GlobalSettings.RightMarginValue = 0

                _options.RsLine1 = _panelObjects(65).V(0)
                _options.RsLine2 = _panelObjects(68).V(0)
                _options.RsLine3 = _panelObjects(69).V(0)
                _options.NsLine1 = _panelObjects(64).V(0)
                _options.NsLine2 = _panelObjects(66).V(0)
                _options.NsLine3 = _panelObjects(67).V(0)
                ' Inputs are taken as absolute values, so -4 becomes 4. Note that ObsLine2 reads
                ' slot 3 and ObsLine3 reads slot 2.
                _options.Inputs.ObsLine1 = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(1).V(0)))
                _options.Inputs.ObsLine2 = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(3).V(0)))
                _options.Inputs.ObsLine3 = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(2).V(0)))
                _options.Inputs.ObsLine4 = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(4).V(0)))
                _options.Inputs.ObsTotalLine5 = _options.Inputs.ObsLine1 + _options.Inputs.ObsLine3
                _options.Inputs.ObsTotalLine6 = _options.Inputs.ObsLine2 + _options.Inputs.ObsLine4
                _options.Inputs.ObsTotalLine7 = _options.Inputs.ObsTotalLine5 + _options.Inputs.ObsTotalLine6

                Call AutoReportModule.ResetDocumentState(_header)
                Call AutoReportModule.ResetPageTitle(_header.Ptt)

                ' This path has no break variables and one variable in the break parameters, so
                ' ReDim Preserve leaves Break with indices 0 and 1.
                _crossTab.NumBreakVars = 0
                With _crossTab.BreakParams(1)
                    .Freq.VarNo = 0
                    .NumVars = 1
                    .VariableNames = 0
                    .ValueLabels = 0
                End With
                _crossTab.BreakParams(2) = CType(_crossTab.BreakParams(1).Clone, Reporting2.BreakParmType)
                ReDim Preserve _crossTab.Break(_crossTab.BreakParams(1).NumVars)
                _crossTab.NumRowLevels = 3
                _crossTab.NumColLevels = 3
                Call AutoReportModule.ResetDocumentState(_header)
                Call LoadPanelData()

                ' LoadPanelData reports failure only through ErrorFlag, so the flag is checked
                ' here to reach Finished and show FormError.
                If _crossTab.ErrorFlag Then GoTo Finished

            Case Else

                With _crossTab.BreakParams(1)
                    .Freq.VarNo = SpecParser.ParseSingleIndex(0, _panelObjects(442).V(0))
                    Call ListSamples.LoadDefaultSizes(.VariableNames, .ValueLabels)
                End With

                Dim ByItemCount As Integer = 0
                Dim ByItemLabels(5) As Object
                ' Break settings and the Break array are filled from panel slots 434 to 438.
                ' ByItemCount and the six-slot ByItemLabels array are shared by both builder calls
                ' that follow.
                Call FactorVariableBuilder.LoadBreakVariables(434, 435, 436, 437, 438, 0, 0, 0, _crossTab.BreakParams(1), _crossTab.Break, ByItemCount, ByItemLabels, _panelObjects)
                _crossTab.BreakParams(2) = CType(_crossTab.BreakParams(1).Clone, Reporting2.BreakParmType)
                Dim ByVarCounts(2) As Integer
                ' The first call fills the column factors ByCvars from BreakParams(1). The second
                ' fills the row factors ByRvars from BreakParams(2), which starts as a clone of
                ' BreakParams(1). Each call reports its count in ByVarCounts.
                Call FactorVariableBuilder.BuildYVariablesSimple(0, 0, 0, 0, 0, 0, 421, 0, 0, 456, _crossTab.BreakParams(1), _crossTab.ByCvars, _
                    ByVarCounts(1), XByVar1, ByItemCount, ByItemLabels, _panelObjects)
                Call FactorVariableBuilder.BuildYVariablesSimple(0, 0, 0, 0, 0, 0, 426, 0, 0, 456, _crossTab.BreakParams(2), _crossTab.ByRvars, _
                    ByVarCounts(2), YByVar1, ByItemCount, ByItemLabels, _panelObjects)

                ' Both factor lists must be non-empty. Otherwise an error text is stored and the
                ' routine ends at Finished without running any table.
                If _crossTab.BreakParams(1).NumYVars <= 0 Then
                    _crossTab.FormError = StringTable.ReadString(1294175)
                    _crossTab.ErrorFlag = 1
                    GoTo Finished
                End If
                If _crossTab.BreakParams(2).NumYVars <= 0 Then
                    _crossTab.FormError = StringTable.ReadString(1294272)
                    _crossTab.ErrorFlag = 1
                    GoTo Finished
                End If
                Call AutoReportModule.ResetDocumentState(_header)
                Call AutoReportModule.ResetPageTitle(_header.Ptt)

                _crossTab.NumBreakVars = _crossTab.BreakParams(1).NumBreakVars
                ' Two extra slots are reserved after the break variables for the current column
                ' and row factor. With 2 break variables, Break covers 0 to 4, ColVar is 3 and
                ' RowVar is 4.
                _crossTab.BreakParams(1).NumVars = _crossTab.NumBreakVars + 2
                ReDim Preserve _crossTab.Break(_crossTab.BreakParams(1).NumVars)
                ' Ranges are computed only when the builder reported at least one variable.
                If ByVarCounts(1) > 0 Then Call FactorVariableBuilder.ComputeVariableRanges(ByVarCounts(1), _
                    XByVar1, _crossTab.ByCvars, _
                    _panelForm)
                If ByVarCounts(2) > 0 Then Call FactorVariableBuilder.ComputeVariableRanges(ByVarCounts(2), _
                    YByVar1, _crossTab.ByRvars, _
                    _panelForm)
                _crossTab.ColVar = _crossTab.NumBreakVars + 1
                _crossTab.RowVar = _crossTab.NumBreakVars + 2
                Call StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(919438))

                _crossTab.ColVarString = ""
                _crossTab.RowVarString = ""

                ' A positive Freq.VarNo sets Other to 1 and builds Vs from a prefix plus that
                ' variable's label. Otherwise both are cleared.
                If _crossTab.BreakParams(1).Freq.VarNo > 0 Then
                    _options.Other = 1
                    _options.Vs = StringTable.ReadString(970653) & ProcDataHelpers.FormatValueLabel(_crossTab.BreakParams(1).VariableNames, 0.0, 0, _crossTab.BreakParams(1).Freq.VarNo)
                Else
                    _options.Other = 0
                    _options.Vs = ""
                End If
                ' One table is produced for every column/row pair. For example, 2 column factors
                ' and 3 row factors give 6 LoadPanelData calls.
                For YByVar = 1 To _crossTab.BreakParams(1).NumYVars
                    _crossTab.Break(_crossTab.ColVar) = CType(_crossTab.ByCvars(YByVar).Clone, Factors.FactorType)
                    For XByVar = 1 To _crossTab.BreakParams(2).NumYVars
                        ' The title lines are cleared for each pair so that text from the previous
                        ' pair does not carry into this one.
                        _header.Ptt.Line2a = ""
                        _header.Ptt.Line3a = ""
                        _header.Ptt.Line3b = ""
                        _crossTab.Break(_crossTab.RowVar) = CType(_crossTab.ByRvars(XByVar).Clone, Factors.FactorType)
                        Call ChartHelpers.PollForCancel()
                        Call StatisticsCalculator.ComputeBreaks(_crossTab.BreakParams(1), _crossTab.Break, _crossTab.BreakValues, _crossTab.BreakCounts, _crossTab.BreakLabels, _crossTab.BreakRows, _panelForm)
                        ' ExtraRows follows the break count from ComputeBreaks, so 4 breaks give
                        ' 10.
                        GlobalSettings.CurrentSheetFormat.ExtraRows = _crossTab.BreakParams(1).NumBreaks + 6
                        If _crossTab.BreakParams(1).Freq.VarNo > 0 Then
                            _header.Ptt.Line1a = StringTable.ReadString(568275)
                            _header.Ptt.Line1b = ProcDataHelpers.FormatValueLabel(_crossTab.BreakParams(1).VariableNames, 0.0, 0, _crossTab.BreakParams(1).Freq.VarNo)
                        End If
                        If _crossTab.BreakParams(1).NumBreakVars > 0 Then _header.Ptt.Line2a = StringTable.ReadString(822335)
                        Call StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1108876))
                        _crossTab.RowVarString = _
                            ProcDataHelpers.FormatValueLabel(_crossTab.BreakParams(1).VariableNames, 0.0, 0, _crossTab.ByRvars(XByVar).Var.VarNo)
                        _crossTab.ColVarString = _
                            ProcDataHelpers.FormatValueLabel(_crossTab.BreakParams(1).VariableNames, 0.0, 0, _crossTab.ByCvars(YByVar).Var.VarNo)
                        ' The section name joins the row label, a separator string and the column
                        ' label.
                        _crossTab.SectionAddShort = _crossTab.RowVarString & StringTable.ReadString(536190) & _crossTab.ColVarString
                        Call LoadPanelData()
                        ' The first failing pair stops the loops, and no later pairs are
                        ' processed.
                        If _crossTab.ErrorFlag Then GoTo Finished
                    Next XByVar
                Next YByVar

        End Select

        If _crossTab.ErrorFlag Then GoTo Finished
        ' This point is reached only without an error. The section list is read before the
        ' settings report is built.
        Call AutoReportModule.ReadSectionList(0, _sectionCount, _sectionLists, _labelNames)
        _panelForm.BuildProcSettingsReport(1, _header)
        GlobalSettings.ValueFontSize = _savedValueFontSize
        GlobalSettings.RightMarginValue = _savedRightMarginValue
' Both the success path and ErrorHandler's Resume arrive here, so the output view and cursor are
' restored on both.
NormalEnd:
        Call AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        Cursor.Current = Cursors.Default
        GlobalSettings.ValueFontSize = _savedValueFontSize
        GlobalSettings.RightMarginValue = _savedRightMarginValue
        Call SeriesModule.ShowErrorMessage()
        ' Resume clears the error state and continues at NormalEnd.
        Resume NormalEnd
' Finished is reached only through GoTo after an error flag. It shows FormError and leaves the Sub
' without calling RestoreOutputView.
Finished:
        Cursor.Current = Cursors.Default
        GlobalSettings.ValueFontSize = _savedValueFontSize
        GlobalSettings.RightMarginValue = _savedRightMarginValue
        Call SeriesModule.ShowFatalMessage(_crossTab.FormError)
    End Sub

End Class
End Namespace
