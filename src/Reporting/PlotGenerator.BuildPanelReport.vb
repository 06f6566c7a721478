' Runs one full panel report. It copies the panel's settings into shared class fields, sizes the
' working arrays, then reads and checks the numeric options and parameter rows. After that it runs
' data preparation, the regression, the report writers and the optional plots in a fixed order,
' and each later step reads fields set by an earlier one. A validation failure sets ResultMessage
' and jumps to PrintError, which shows that message. A runtime error goes to PrintError99. Both
' paths finish at PrintError9, which restores the output view and the cursor.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
Partial Friend NotInheritable Class PlotGenerator

    ''' <summary>
    ''' The panel array and form are stored in class fields so the parameterless helpers called
    ''' later can reach them.
    ''' </summary>
    Friend Sub BuildPanelReport(ByRef keyField As Integer, ByRef panelObjectList() As Reporting2.PanelObjType, ByRef pnlfrm As ZENDEZO.PanelFrm)
        ' Holds plot file names and counts per plot kind; slots 1, 2, 4 and 5 are read at the end
        ' to add plot sections.
        Dim wmfNames As RegressionModule.WmfNameType

        PanelObjects = panelObjectList
        PanelForm = pnlfrm
        AutoReportModule.InitRuler(ReportCursor.TitleRuler) 'Reset

        Call PlotRenderer.InitializeSymbols(ScatterInput)
        Call PlotRenderer.CreateScatterPlotGroups(2, ScatterPlots)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '******************************************************************
        GlobalSettings.UpdateErrorCode = 0
        ' _maxValue ends up as 1.7E+308, and Epsilon is about the single-precision machine
        ' epsilon.
        _maxValue = Math.Abs(-1.7E+308)
        Epsilon = 1.192093E-07

        '******************************************************************
        'DIMENSION ARRAYS
        ReDim RawValues(GlobalSettings.FirstRowIndex)
        ReDim PanelValues(GlobalSettings.FirstRowIndex)

        ' NumDecimals is used as the parameter slot count: arrays get indexes 0 to 30, and the
        ' parameter loop uses 1 to 30.
        NumDecimals = 30
        ReDim LabelNames(NumDecimals)
        ReDim ParamNames(NumDecimals)
        ReDim LowerBounds(NumDecimals)
        ReDim ParamValues(NumDecimals)
        ReDim PreviousParams(NumDecimals)
        ReDim ParamStatus(NumDecimals)
        ReDim LowerBounds(NumDecimals)
        ReDim UpperParams(NumDecimals)
        ReDim ColMap(ErrorCount)

        ' Sizes the expression work stacks; OperatorIndex is reused later for the piece count
        ' returned by NormalizeAndSplit.
        OperatorIndex = 300
        ReDim OperandStack(OperatorIndex)
        ReDim ExprTokens(OperatorIndex)
        ReDim TokenList(OperatorIndex)
        ReDim OperatorNames(OperatorIndex)
        ReDim ValueStack(OperatorIndex)
        ReDim TokenPositions(OperatorIndex)
        ReDim ValueIndexes(OperatorIndex)

        OperatorChars = StringTable.ReadString(1278928)
        OptionText = StringTable.ReadString(1278981)
        CharCode = 26
        ' Each of the first 26 characters goes through Val, so a non-digit character yields 0;
        ' slot 1 is then forced to 99.
        For CharIndex = 1 To CharCode
            PartLengths(CharIndex) = CInt(Val(Mid(OptionText, CharIndex, 1)))
        Next
        PartLengths(1) = 99

        LeftText = StringTable.ReadString(2962)
        OptionText = StringTable.ReadString(1279034)
        ValueTotal = 12
        ' The text is read as 12 four-character records, characters 1 to 3 for the keyword and
        ' character 4 for the code; for record 2 that is characters 5 to 7 and 8.
        For CharIndex = 1 To ValueTotal
            KeywordList(CharIndex) = Mid(OptionText, (CharIndex - 1) * 4 + 1, 3)
            FunctionNames(CharIndex) = Mid(OptionText, (CharIndex - 1) * 4 + 4, 1)
        Next

        OptionText = ""

        ' Only errors raised from here on reach PrintError99; the setup above is not covered.
        On Error GoTo PrintError99
        StringTables2.LoadStringTable(keyField, Captions)
        ListSamples.LoadDefaultSizes(VariableLabelIndex, 0)

        ' A setting of 1 means no decimals, and any other value gives 2.
        DecimalPlaces = CInt(PanelObjects(70).V(0))
        If DecimalPlaces = 1 Then
            DecimalPlaces = 0
        Else
            DecimalPlaces = 2
        End If

        Tolerance2 = SpecialFunctions.ToDouble2(PanelObjects(68).V(0))

        DependentIndex = SpecParser.ParseSingleIndex(1, PanelObjects(1).V(0))
        TitleSuffix = ProcDataHelpers.FormatValueLabel(VariableLabelIndex, 0, 0, DependentIndex)

        Dim lateArgs As Object() = New Object() {PanelObjects(2).V(0)}
        Dim copyBack As Boolean() = New Boolean() {True}
        ' Late-bound call to a Strings member whose name comes from the table; copyBack writes any
        ' change to the ByRef argument back into PanelObjects(2).
        Dim lateResult As Object = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), lateArgs, Nothing, Nothing, copyBack)
        If copyBack(0) Then
            PanelObjects(2).V(0) = lateArgs(0)
        End If
        SuffixText = Trim(CStr(lateResult))

        ListSamples.RemoveAllOccurrences(SuffixText, StringTable.ReadString(50523))
        ' Uppercasing before the InStr checks means the searches run against uppercase text; each
        ' replacement runs only when its search text is present.
        SuffixText = UCase(SuffixText)
        If InStr(SuffixText, StringTable.ReadString(1109703)) > 0 Then
            SuffixText = ListSamples.ReplaceWithMode(0, SuffixText, StringTable.ReadString(1109703), StringTable.ReadString(1109714))
        End If
        If InStr(SuffixText, StringTable.ReadString(1109723)) > 0 Then
            SuffixText = ListSamples.ReplaceWithMode(0, SuffixText, StringTable.ReadString(1109723), StringTable.ReadString(1109730))
        End If
        If InStr(SuffixText, StringTable.ReadString(1109739)) > 0 Then
            SuffixText = ListSamples.ReplaceWithMode(0, SuffixText, StringTable.ReadString(1109739), StringTable.ReadString(1109750))
        End If
        If InStr(SuffixText, StringTable.ReadString(1109759)) > 0 Then
            SuffixText = ListSamples.ReplaceWithMode(0, SuffixText, StringTable.ReadString(1109759), StringTable.ReadString(1109770))
        End If

        Damping = SpecialFunctions.ToDouble2(PanelObjects(63).V(0))
        Factor = SpecialFunctions.ToDouble2(PanelObjects(64).V(0))
        Decay = SpecialFunctions.ToDouble2(PanelObjects(65).V(0))
        Offset = SpecialFunctions.ToDouble2(PanelObjects(66).V(0))

        ' Damping, Decay and Factor must lie between 1E-9 and 1000, and Offset between 0 and 100;
        ' each failure reports its own message.
        If Damping < 0.000000001 Or Damping > 1000.0# Then
            ResultMessage = GlobalSettings.UpdateMessages(578)
            GoTo PrintError
        End If

        If Decay < 0.000000001 Or Decay > 1000.0# Then
            ResultMessage = GlobalSettings.UpdateMessages(579)
            GoTo PrintError
        End If

        If (Factor < 0.000000001) Or (Factor > 1000.0#) Then
            ResultMessage = GlobalSettings.UpdateMessages(580)
            GoTo PrintError
        End If

        If (Offset < 0.0#) Or (Offset > 100.0#) Then
            ResultMessage = GlobalSettings.UpdateMessages(581)
            GoTo PrintError
        End If

        ChartHelpers.PollForCancel()

        MaxPasses = CInt(SpecialFunctions.ToDouble2(PanelObjects(67).V(0)))

        ' Panel slots 93 to 99 are flags; later, nonzero ColorIndex, MarkerIndex, LineIndex and
        ' FontIndex each switch on one plot kind.
        VerboseFlag = CInt(PanelObjects(93).V(0))
        AxisIndex = CInt(PanelObjects(94).V(0))
        SymbolIndex = CInt(PanelObjects(95).V(0))
        FontIndex = CInt(PanelObjects(96).V(0))
        LineIndex = CInt(PanelObjects(97).V(0))
        MarkerIndex = CInt(PanelObjects(98).V(0))
        ColorIndex = CInt(PanelObjects(99).V(0))
        Alpha = SpecialFunctions.ToDouble2(PanelObjects(92).V(0))

        ' For Alpha 0.05 the formatted value is 100 times 0.95, so 95, followed by the table
        ' suffix.
        FooterText = Format(100 * (1 - Alpha), StringTable.ReadString(921559)) & StringTable.ReadString(938636)

        MinLength = 0
        ParamLimit = 0
        ReDim ParamValues(NumDecimals)
        ReDim PreviousParams(NumDecimals)
        ReDim ParamStatus(NumDecimals)
        ScanLimit = 0
        ReDim LabelList(NumDecimals)

        ' Row k keeps its name in panel slot 2k+1 and its spec in 2k+2, so k=1 reads slots 3 and 4
        ' and k=30 reads 61 and 62. Blank names are skipped, and ScanLimit counts only non-blank
        ' rows, so the parameter arrays are packed without gaps.
        For CharIndex = 1 To NumDecimals
            ElementIndex = CharIndex * 2 + 1

            ParseText = Trim(UCase(CStr(PanelObjects(ElementIndex).V(0))))
            FormatIndex = Len(ParseText)
            If FormatIndex > 0 Then
                ScanLimit = ScanLimit + 1
                LowerBounds(ScanLimit) = -1.7E+308
                UpperParams(ScanLimit) = 1.7E+308
                ParamNames(ScanLimit) = ParseText
                LabelList(ScanLimit) = UCase(ParseText)
                LabelTitle = CStr(PanelObjects(ElementIndex + 1).V(0))

                ' The spec must split into exactly three pieces: lower bound, start value and
                ' upper bound.
                OperatorIndex = SeriesModule.NormalizeAndSplit(CStr(PanelObjects(ElementIndex + 1).V(0)), ParamLabels)

                If OperatorIndex <> 3 Then
                    ResultMessage = CStr(Captions(54) & StringTable.ReadString(50523) & PanelObjects(ElementIndex + 1).V(0))
                    GoTo PrintError
                End If

                LowerBounds(ScanLimit) = SpecialFunctions.ParseDouble(ParamLabels(1))
                ParamValues(ScanLimit) = SpecialFunctions.ParseDouble(ParamLabels(2))
                UpperParams(ScanLimit) = SpecialFunctions.ParseDouble(ParamLabels(3))

                ' The upper bound must be strictly greater than the lower, and the start must lie
                ' within the bounds inclusive. For example, 0, 5, 10 passes, while 10, 10, 10
                ' fails the first test.
                If UpperParams(ScanLimit) <= LowerBounds(ScanLimit) Then
                    ResultMessage = GlobalSettings.UpdateMessages(582) & ParseText & StringTable.ReadString(37224)
                    GoTo PrintError
                End If
                If ParamValues(ScanLimit) < LowerBounds(ScanLimit) Or ParamValues(ScanLimit) > UpperParams(ScanLimit) Then
                    ResultMessage = GlobalSettings.UpdateMessages(583) & StringTable.ReadString(50523) & ParseText
                    GoTo PrintError
                End If
                ' Despite its name, MinLength ends up holding the length of the longest parameter
                ' name.
                If FormatIndex > MinLength Then
                    MinLength = FormatIndex
                End If
                RowCount = 0
                ResultMessage = ""

                ' Digits are allowed, a letter sets RowCount, and any other character records a
                ' message, so a later bad character replaces the message for an earlier one. "B2"
                ' passes, "12" fails because it has no letter, and "A-B" fails on the dash.
                For ColumnCount = 1 To FormatIndex
                    ParseIndex = Asc(Mid(ParamNames(ScanLimit), ColumnCount, 1))
                    Select Case ParseIndex
                        Case 48 To 57 'NUMBERS 0-9
                            ScanIndex = 2
                        Case 65 To 90 'CAPITAL LETTERS
                            RowCount = 1
                            ScanIndex = 1
                        Case Else 'SPACES OR SPECIAL CHARACTERS
                            RowCount = 1
                            ResultMessage = StringTable.ReadString(836850) & Mid(ParamNames(ScanLimit), ColumnCount, 1) & StringTable.ReadString(1279131) & ParseText
                    End Select
                Next

                If RowCount = 0 Then
                    ResultMessage = StringTable.ReadString(1279174) & ParamNames(ScanLimit)
                End If
                If ResultMessage > "" Then
                    GoTo PrintError
                End If
                ' Every counted row either passes or jumps out, so ParamLimit always ends up equal
                ' to ScanLimit.
                ParamStatus(ScanLimit) = 1
                ParamLimit = ParamLimit + 1
            End If
        Next

        ChartHelpers.PollForCancel()

        ' At least one non-blank parameter row is required.
        If ParamLimit < 1 Then
            ResultMessage = StringTable.ReadString(836930)
            GoTo PrintError
        End If

        ' CommandText keeps the suffix text as it stood before ValidateAndNormalize receives
        ' SuffixText.
        CommandText = SuffixText
        ResultMessage = TemplateProcessor.ValidateAndNormalize(ParamLimit, LabelList, ValueTotal, KeywordList, SuffixText, SummaryLabel)
        If ResultMessage > "" Then
            GoTo PrintError
        End If

        ' PrepareDataSets signals failure only through ResultMessage, which is empty at this point
        ' after the check above.
        PrepareDataSets()
        If Len(ResultMessage) > 0 Then
            GoTo PrintError
        End If

        ' Sized from NumObservations as it stands after data preparation.
        ReDim FittedValues(NumObservations)

        ' Document state is reset before the title lines and any writer output.
        AutoReportModule.ResetDocumentState(ReportCursor)
        LoadRulerTables()
        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
        ReportCursor.Ptt.Title = Captions(1)
        ReportCursor.Ptt.Line1a = Captions(16)
        ReportCursor.Ptt.Line1b = TitleSuffix

        ' IterationNo is zeroed before the summary table, and InitialStep before PropagateBounds.
        IterationNo = 0
        WriteSummaryTable()
        ChartHelpers.PollForCancel()

        InitialStep = 0
        PropagateBounds()
        ChartHelpers.PollForCancel()

        ' Regression failure is also reported only through ResultMessage.
        RunRegression()
        If Len(ResultMessage) > 0 Then
            GoTo PrintError
        End If

        ' The layout is applied before the design matrix and the report writers run.
        AutoReportModule.ApplyKeepTogetherLayout(ReportCursor, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        ChartHelpers.PollForCancel()
        ' The writers run in this order, and only ExportResults is followed by a ResultMessage
        ' check.
        BuildDesignMatrix()
        ChartHelpers.PollForCancel()
        BuildLabelRows()
        ChartHelpers.PollForCancel()
        WriteReport()
        ChartHelpers.PollForCancel()
        WriteMatrix()
        ChartHelpers.PollForCancel()
        WriteResults()
        ChartHelpers.PollForCancel()
        ExportResults()
        If Len(ResultMessage) > 0 Then
            GoTo PrintError
        End If

        ChartHelpers.PollForCancel()

        ' Five plot slots are allocated. BuildWmfPlot leaves PlotKind unset, while the scatter
        ' calls and BuildAllPlots get PlotKind 2, 4 or 5 first.
        wmfNames.AllocateWmfNames(5)
        If ColorIndex <> 0 Then
            BuildWmfPlot(wmfNames)
        End If
        ChartHelpers.PollForCancel()

        If MarkerIndex <> 0 Then
            PlotKind = 2
            BuildScatterPlot(wmfNames)
        End If

        ChartHelpers.PollForCancel()

        If LineIndex <> 0 Then
            PlotKind = 4
            BuildScatterPlot(wmfNames)
        End If

        ChartHelpers.PollForCancel()

        If FontIndex <> 0 Then
            PlotKind = 5
            BuildAllPlots(wmfNames)
        End If

        ChartHelpers.PollForCancel()
        ' Each checked slot that holds plots adds its own section; FirstSectionTitle is set to 1
        ' again before each one.
        If wmfNames.Wmf(1).NumPlots > 0 Then
            ReportCursor.FirstSectionTitle = 1
            AutoReportModule.SyncState(wmfNames.Wmf(1).NumPlots, StringTable.ReadString(1279237), 17, 18, 8, wmfNames.Wmf(1).WmfName, HeaderRows, Captions, Rulers, SectionItems, ReportCursor)
        End If

        If wmfNames.Wmf(2).NumPlots > 0 Then
            ReportCursor.FirstSectionTitle = 1
            AutoReportModule.SyncState(wmfNames.Wmf(2).NumPlots, StringTable.ReadString(1163549), 17, 18, 8, wmfNames.Wmf(2).WmfName, HeaderRows, Captions, Rulers, SectionItems, ReportCursor)
        End If

        If wmfNames.Wmf(4).NumPlots > 0 Then
            ReportCursor.FirstSectionTitle = 1
            AutoReportModule.SyncState(wmfNames.Wmf(4).NumPlots, StringTable.ReadString(1279296), 17, 18, 8, wmfNames.Wmf(4).WmfName, HeaderRows, Captions, Rulers, SectionItems, ReportCursor)
        End If

        If wmfNames.Wmf(5).NumPlots > 0 Then
            ReportCursor.FirstSectionTitle = 1
            AutoReportModule.SyncState(wmfNames.Wmf(5).NumPlots, StringTable.ReadString(1279341), 17, 18, 8, wmfNames.Wmf(5).WmfName, HeaderRows, Captions, Rulers, SectionItems, ReportCursor)
        End If

        ' The settings report is added only on the success path, after all plot sections.
        PanelForm.BuildProcSettingsReport(1, ReportCursor)
' Shared exit reached by success, validation failure and runtime error alike.
PrintError9:
        AutoReportModule.RestoreOutputView(True)
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        Exit Sub

PrintError99:
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        ' Resume clears the active error before continuing at the shared exit.
        Resume PrintError9

PrintError:
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        SeriesModule.ShowFatalMessage(ResultMessage)
        ' GoTo is used here because no runtime error is active on this path.
        GoTo PrintError9
    End Sub

End Class
End Namespace
