' Runs one whole report for a procedure. It keeps the panel and its objects in fields, then resets
' the rulers, tables and document state and loads the message strings. It parses a factor index
' list from panel object 1 and builds the term tables. It then either writes only a label text
' into panel object 24, or runs parse, design, analysis, solve and calculate, followed by the
' output steps that flags _intValue106 to _intValue112 switch on. A step that sets _errorMessage
' ends the run at L2, a runtime error goes through L1 to the cleanup at L0, and PollForCancel is
' called between steps.
Option Strict Off
Option Explicit On

Namespace Reporting

    Partial Friend NotInheritable Class DesignBuilder

        ''' <summary>
        ''' procedureId picks the string table loaded into _messages. panelObjects and panel are
        ''' stored in _panelObjects and _panel, so the later steps read them from the fields rather
        ''' than from the arguments.
        ''' </summary>
        Friend Sub BuildReport(ByRef procedureId As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm)
            _panelObjects = panelObjects
            _panel = panel
            AutoReportModule.InitRuler(Style.TitleRuler)
            StatTestReporter.InitializeTables(_exportOption)
            InitializeRulers()
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ' The handler is set only here, so an error in the earlier initialization calls is not
            ' caught by this method's handler.
            On Error GoTo L1
            StringTables2.LoadStringTable(procedureId, _messages)
            Dim i, j As Integer
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(73))
            ListSamples.LoadDefaultSizes(VarNameMode, ValueLabelMode)
            ReDim _intArray02(0)
            ReDim FixedFactors(3)
            ' The loop below reads _intArray02 entries 1 to LastIndex, so the parse must leave the
            ' array at least that large.
            SpecParser.ParseIndexList(1, _panelObjects(1).V(0), GlobalSettings.FirstRowIndex, LastIndex, _intArray02, False, "")
            ' When LastIndex is 0 or less, PrimaryFactors is not resized and no factor gets
            ' defaults.
            If LastIndex > 0 Then
                ReDim PrimaryFactors(LastIndex)
                For ColCursor = 1 To LastIndex
                    PrimaryFactors(ColCursor).Var.VarNo = _intArray02(ColCursor)
                    CellClassifier.SetFactorDefaults(PrimaryFactors(ColCursor))
                Next
            End If
            TitlesWritten = 0
            GlobalSettings.CurrentSheetFormat.ExtraRows = 100
            AutoReportModule.ResetDocumentState(Style)
            ChartHelpers.PollForCancel()
            InitializeSettings()
            ' A jump to L2 bypasses L0, so RestoreOutputView is not called on this path.
            If Len(_errorMessage) > 0 Then GoTo L2
            ChartHelpers.PollForCancel()
            If TermListOnly = 1 Then
                ModelString = StringTable.ReadString(639277)
            End If
            MarkFixedFactor()
            PatternTables.BuildTables(Config.ColumnIndex, ExtraFactor, Config.StartIndex, ErrorTerm, _intMatrix01, TermNames, FixedFactors, TermDF, FactorTypes)
            ChartHelpers.PollForCancel()
            ' When TermListOnly is 1, only the label text is built and put into panel object 24.
            ' No design is solved and no report is written.
            If TermListOnly = 1 Then
                BuildLabelText()
                _panelObjects(24).V(0) = ModelString
                PatternTables.UpdatePanelText(24, ModelString, _panel)
                MsgBox(_messages(65), MsgBoxStyle.OkOnly)
            Else
                ParseInput()
                If Len(_errorMessage) > 0 Then GoTo L2
                PatternTables.BuildNames(Config, FactorTypes, ErrorTerm, ExtraFactor, Selected, TermNames, _rowNotes, Modes, _intMatrix01)
                BuildDesign()
                If Len(_errorMessage) > 0 Then GoTo L2
                ChartHelpers.PollForCancel()
                DecodeLabelFactors()
                ChartHelpers.PollForCancel()
                RunAnalysis()
                If Len(_errorMessage) > 0 Then GoTo L2
                ChartHelpers.PollForCancel()
                Solve()
                If Len(_errorMessage) > 0 Then GoTo L2
                ChartHelpers.PollForCancel()
                Calculate()
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(88))
                ' When Config.Height is 0 or less, no output section is written and only the
                ' section list and the settings report below run.
                If Config.Height > 0 Then
                    ' ComputeTransitions runs when either flag is set, while RefreshResults and
                    ' ProcessFactors each need their own flag.
                    If _intValue112 <> 0 Or _intValue111 <> 0 Then
                        ComputeTransitions()
                    End If
                    ChartHelpers.PollForCancel()
                    If _intValue111 <> 0 Then
                        RefreshResults()
                    End If
                    ChartHelpers.PollForCancel()
                    If TitlesWritten = 0 Then
                        SetTitleBlock()
                    End If
                    ChartHelpers.PollForCancel()
                    Style.Ptt.Line1b = _designLabel
                    If _intValue110 <> 0 Then
                        WriteTable()
                    End If
                    ChartHelpers.PollForCancel()
                    If _intValue109 <> 0 Then
                        ' This call takes no arguments, so it resolves to another BuildReport
                        ' overload and not to this three-argument method.
                        BuildReport()
                    End If
                    ChartHelpers.PollForCancel()
                    If _intValue108 <> 0 Then
                        BuildCorrelationReport()
                    End If
                    ChartHelpers.PollForCancel()
                    If _intValue107 <> 0 Then
                        WriteRowsToReport()
                    End If
                    ChartHelpers.PollForCancel()
                    If _intValue106 <> 0 Then
                        ProcessAllSections()
                    End If
                    ChartHelpers.PollForCancel()
                    If _intValue112 <> 0 Then
                        ProcessFactors()
                    End If
                    ChartHelpers.PollForCancel()
                    If _intValue111 <> 0 Then
                        ' _textArray07 is 1-based and filled row by row. Each of the LastIndex
                        ' rows gives ColumnIndex values, plus one _textArray09 entry when
                        ' _intValue105 > 0. PictureCount must cover that count. Example: LastIndex
                        ' 2, ColumnIndex 3 and _intValue105 > 0 give slots 1-3 from source 1-3,
                        ' slot 4 from _textArray09(1), slots 5-7 from source 4-6, and slot 8 from
                        ' _textArray09(2).
                        PictureCount = _intValue104 + _intValue105
                        ' ReDim without Preserve clears the earlier contents. Index 0 is never
                        ' written, because _caseIndex2 is incremented before each store.
                        ReDim _textArray07(PictureCount)
                        _caseIndex2 = 0
                        For i = 1 To LastIndex
                            For j = 1 To Config.ColumnIndex
                                _caseIndex2 = _caseIndex2 + 1
                                _textArray07(_caseIndex2) = _textArray08(Config.ColumnIndex * (i - 1) + j)
                            Next
                            If _intValue105 > 0 Then
                                _caseIndex2 = _caseIndex2 + 1
                                _textArray07(_caseIndex2) = _textArray09(i)
                            End If
                        Next
                        Style.FirstSectionTitle = 1
                        ' SyncState receives PictureCount and the array filled above, so the two
                        ' must agree on how many slots are used.
                        AutoReportModule.SyncState(PictureCount, _messages(90), 90, 89, 9, _textArray07, _intValue102, _messages, _rulers, _sectionLists, Style)
                    End If
                End If
                ChartHelpers.PollForCancel()
                ' This call and the settings report run after a full build whether or not
                ' Config.Height allowed any sections.
                AutoReportModule.ReadSectionList(0, _intValue102, _sectionLists, _messages)
                _panel.BuildProcSettingsReport(1, Style)
            End If
L0:
            ' L0 is reached both on normal completion and after an error resumes from L1. The
            ' output view is restored only when a report was built, not in term-list mode.
            If TermListOnly <> 1 Then
                AutoReportModule.RestoreOutputView(True)
            End If
            Cursor.Current = Cursors.Default
            Exit Sub
L1:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            ' Resume clears the pending error and continues at the cleanup, so the caller does not
            ' receive the exception.
            Resume L0
L2:
            Cursor.Current = Cursors.Default
            ' After the message, execution runs straight to End Sub without the L0 cleanup.
            SeriesModule.ShowFatalMessage(_errorMessage)
        End Sub
    End Class

End Namespace
