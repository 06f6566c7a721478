' Runs a linear-model analysis for each response column picked on a panel and writes its report,
' or, in term-list-only mode, just fills in the model's term list. Response and factor column
' numbers are parsed from panel objects once. Each response then passes through a fixed pipeline:
' model setup, fixed factors, pattern tables, parsing, data preparation, analysis, solving, plots,
' titles, report, results, estimates and the extra report. The stages share state held on the
' engine, such as Data, ErrorMessage and ErrorSS. A stage signals failure by leaving ErrorMessage
' non-empty, and that ends the whole run.
Namespace Reporting
Partial Friend NotInheritable Class AnalysisEngine
    ''' <summary>
    ''' The panel arrays and form are stored in engine fields before any other step, because the
    ''' later stages read PanelObjects and Panel rather than these parameters.
    ''' </summary>
    Friend Sub GenerateReport(ByRef procId As Integer, ByRef panelObjs() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
        PanelObjects = panelObjs
        Panel = panelForm
        AutoReportModule.InitRuler(HeSetting.TitleRuler)
        StatTestReporter.InitializeTables(Stats)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        ' This handler covers only the lines after it, so an error raised in the setup calls above
        ' is not caught by Fatal.
        On Error GoTo Fatal
        InitRulers()
        StringTables2.LoadStringTable(procId, ErrorTexts)
        ChartHelpers.PollForCancel()
        With Format
            ' Display formats for mean, SD, probability and test statistic come from panel objects
            ' 122 to 125, each with the same ValuePrecision.
            .Mean = .GetFormat(PanelObjects(122).V(0), ValuePrecision)
            .SD = .GetFormat(PanelObjects(123).V(0), ValuePrecision)
            .Prob = .GetFormat(PanelObjects(124).V(0), ValuePrecision)
            .TS = .GetFormat(PanelObjects(125).V(0), ValuePrecision)
        End With
        Format.AlphaTitle = StringTable.ReadString(181898)
        ListSamples.LoadDefaultSizes(VarNameMode, ValueLabelMode)
        ReDim ColumnNumbers(0)
        ' ResponseCount receives the number of parsed responses and bounds the main loop, so with no
        ' responses nothing is analysed. ColumnNumbers is reused for the factor list below, so the
        ' response numbers must be copied out first.
        SpecParser.ParseIndexList(1, PanelObjects(1).V(0), GlobalSettings.FirstRowIndex, ResponseCount, ColumnNumbers, False, "")
        If ResponseCount > 0 Then
            ReDim Responses(ResponseCount)
            For ColumnPos = 1 To ResponseCount
                Responses(ColumnPos).Var.VarNo = ColumnNumbers(ColumnPos)
                CellClassifier.SetFactorDefaults(Responses(ColumnPos))
            Next
        End If
        ' Factors are parsed once, after the responses, and every response in the loop below uses
        ' this same factor list; Data.RowIndex receives the factor count.
        SpecParser.ParseIndexList(0, PanelObjects(130).V(0), GlobalSettings.FirstRowIndex, Data.RowIndex, _
                           ColumnNumbers, False, "")
        If Data.RowIndex > 0 Then
            ReDim Factors(Data.RowIndex)
            For ColumnPos = 1 To Data.RowIndex
                Factors(ColumnPos).Var.VarNo = ColumnNumbers(ColumnPos)
                CellClassifier.SetFactorDefaults(Factors(ColumnPos))
            Next
        End If
        TitlesWritten = 0
        GlobalSettings.CurrentSheetFormat.ExtraRows = 100
        ChartHelpers.PollForCancel()
        AutoReportModule.ResetDocumentState(HeSetting)
        ' The Data fields are cleared at the start of each pass so that one response's sizes and
        ' caption do not carry over into the next.
        For ResponseIndex = 1 To ResponseCount
            Data.ColumnIndex = 0
            Data.Width = 0
            Data.Height = 0
            Data.Depth = 0
            Data.StartIndex = 0
            Data.Caption = ""
            InitializeModel()
            ' A non-empty ErrorMessage after any stage jumps to ErrorFound, so the remaining
            ' responses are skipped and no section list is read.
            If Len(ErrorMessage) > 0 Then GoTo ErrorFound
            If TermListOnly = 1 Then ModelString = StringTable.ReadString(639277)
            CollectFixedFactors()
            If Len(ErrorMessage) > 0 Then GoTo ErrorFound
            ' The ByRef arguments passed here, such as ErrorTerm, TermNames and TermDF, are then
            ' used by BuildNames and the later stages.
            PatternTables.BuildTables(Data.ColumnIndex, ExtraFactor, Data.StartIndex, ErrorTerm, _
                         Grid, TermNames, FixedFactors, _
                         TermDF, Variables)
            ' In list-only mode, the term list is stored in panel object 132 and its control, a
            ' notice is shown, and the loop ends. With TermListOnly = 1, the section list and output-view
            ' restore are skipped.
            If TermListOnly = 1 Then
                BuildNameList()
                PanelObjects(132).V(0) = ModelString
                PatternTables.SetPanelValue(132, ModelString, Panel)
                MsgBox(ErrorTexts(65))
                Exit For
            End If
            ParseModelString()
            If Len(ErrorMessage) > 0 Then GoTo ErrorFound
            ChartHelpers.PollForCancel()
            PatternTables.BuildNames(Data, Variables, ErrorTerm, ExtraFactor, _
                       Included, TermNames, Messages, IsRequired, _
                       Grid)
            PrepareData()
            If Len(ErrorMessage) > 0 Then GoTo ErrorFound
            ChartHelpers.PollForCancel()
            ParseCellCounts()
            ChartHelpers.PollForCancel()
            RunAnalysis()
            If Len(ErrorMessage) > 0 Then GoTo ErrorFound
            ChartHelpers.PollForCancel()
            ' When Data.Height is zero, none of the report stages run for this response, but the
            ' sheet flag and page break below still apply.
            If Data.Height > 0 Then
                ' The solve runs whenever any of its three consumers (estimates, plots or the
                ' extra report) is requested.
                If EstimatesWanted <> 0 Or PlotsWanted <> 0 Or Stats.ExtraReport <> 0 Then SolveLinearSystem()
                ChartHelpers.PollForCancel()
                If PlotsWanted <> 0 Then PlotResults()
                ChartHelpers.PollForCancel()
                ' TitlesWritten is cleared before the loop, so SetTitles runs on any pass where
                ' the counter is still zero.
                If TitlesWritten = 0 Then SetTitles()
                ChartHelpers.PollForCancel()
                HeSetting.Ptt.Line1b = ProcDataHelpers.GetVarDisplayName(Responses(ResponseIndex), VarNameMode, 0)
                ChartHelpers.PollForCancel()
                If ReportWanted <> 0 Then BuildReport()
                ChartHelpers.PollForCancel()
                ' Guard against division by zero. For example, ErrorSS 12 and Width 4 give 3.
                If Data.Width > 0 Then ErrorMeanSquare = ErrorSS / Data.Width _
                         Else ErrorMeanSquare = 0
                WriteResults()
                ChartHelpers.PollForCancel()
                If EstimatesWanted <> 0 Then WriteEstimates()
                ChartHelpers.PollForCancel()
                If PlotsWanted <> 0 Then
                    ' The captions are appended after the footer entries. For example, with FooterCount 5
                    ' and CaptionCount 3, PictureCount is 8 and captions 1–3 go to Headers(6) through
                    ' Headers(8). ReDim Preserve makes a new array, so Footers keeps its size.
                    PictureCount = FooterCount + CaptionCount
                    Headers = Footers
                    ReDim Preserve Headers(PictureCount)
                    For j As Integer = 1 To CaptionCount
                        Headers(FooterCount + j) = Captions(j)
                    Next j
                    HeSetting.FirstSectionTitle = 1
                    AutoReportModule.SyncState(PictureCount, ErrorTexts(77), 77, 76, 9, _
                                  Headers, Offset2, ErrorTexts, Rulers, _
                                  Sections, HeSetting)
                End If
                If Stats.ExtraReport <> 0 Then WriteExtraReport()
                ChartHelpers.PollForCancel()
            End If
            GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
            ' A page break is inserted only between responses, never after the last one.
            If ResponseIndex < ResponseCount Then
                AutoReportModule.HandlePageBreak(HeSetting)
                GlobalSettings.CurrentSheetFormat.Anchored = 0
            End If
            Next ResponseIndex
        ' After the loop, the section list and the settings report are built only in full-report
        ' mode.
        If TermListOnly = 0 Then
            AutoReportModule.ReadSectionList(0, Offset2, Sections, ErrorTexts)
            Panel.BuildProcSettingsReport(1, HeSetting)
        End If
ErrLabel:
        If TermListOnly = 0 Then AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
' Fatal takes runtime errors: it shows the generic error message, then resumes at ErrLabel for the
' usual cleanup.
Fatal:
        System.Windows.Forms.Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume ErrLabel
' ErrorFound is reached only by GoTo. It shows ErrorMessage, restores the output view in
' full-report mode and then ends the Sub.
ErrorFound:
        System.Windows.Forms.Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(ErrorMessage)
        If TermListOnly = 0 Then AutoReportModule.RestoreOutputView(True)
    End Sub


End Class
End Namespace
