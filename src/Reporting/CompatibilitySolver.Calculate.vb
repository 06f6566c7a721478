Namespace Reporting
Partial Friend NotInheritable Class CompatibilitySolver

    Friend Sub Calculate(ByRef procNo As Integer, ByRef panelObjs() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
        PanelObjects = panelObjs
        _panel = panelForm
        AutoReportModule.InitRuler(ElementKind.TitleRuler)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        ' Errors raised before this line are not trapped here. Errors raised later are trapped by
        ' L1, which resets the cursor, shows the error and resumes at L0.
        On Error GoTo L1

        LoadRulerData()
        StringTables2.LoadStringTable(procNo, _messages)

        ValuePrecision = CInt(PanelObjects(33).V(0))
        If ValuePrecision = 1 Then
            ValuePrecision = 0
        Else
            ValuePrecision = 2
        End If

        WeightColumn = SpecParser.ParseSingleIndex(0, PanelObjects(1).V(0))
        ListSamples.LoadDefaultSizes(VarNameMode, ValueLabelMode)

        ' factors
        FactorCount = 0
        ' Each factor is read from panel rows 3, 5, ..., 15, so at most seven factors are read.
        ' FactorCount counts the ones found.
        For _rowIndex = 1 To 7
            CellClassifier.AddFactorVariable(Factors, _rowIndex * 2 + 1, 0, FactorCount, PanelObjects)
        Next
        If FactorCount < 1 Then
            _errorMessage = _messages(68)
            GoTo L2
        End If

        ' A positive WeightColumn value reserves one more Values slot after the factors, at index ValueCount.
        ' Values(0) is not filled here.
        If WeightColumn > 0 Then
            ValueCount = FactorCount + 1
        Else
            ValueCount = FactorCount
        End If
        ReDim Values(ValueCount)

        Heading = ""
        For _rowIndex = 1 To FactorCount
            Values(_rowIndex) = Factors(_rowIndex).Var
            Values(_rowIndex).InternalType = ZENDEZO.Enums._InternalType.Text
            Heading = Heading & ProcDataHelpers.GetVarDisplayName(Factors(_rowIndex), VarNameMode, 0)
            ' The separator goes only between names, so the heading has no trailing separator.
            If _rowIndex < FactorCount Then
                Heading &= StringTable.ReadString(193492)
            End If
        Next

        Header = StringTable.ReadString(201744)
        If WeightColumn > 0 Then
            Values(ValueCount).VarNo = WeightColumn
            Header = ProcDataHelpers.FormatValueLabel(Window, 0, 0, WeightColumn)
        End If

        CellConstant = RangeSolver.ClampValue(PanelObjects(17).V(0), 0, 1)
        ' CellConstant is clamped to 0..1 and is added to the header only when it is above zero.
        If CellConstant > 0 Then
            Header = Header & StringTable.ReadString(393449) & CStr(CellConstant)
        End If

        MaxPasses = CInt(SpecialFunctions.ToDouble2(PanelObjects(21).V(0)))
        Strand = CInt(SpecialFunctions.ToDouble2(PanelObjects(26).V(0)))
        ConvergenceLimit = RangeSolver.ClampValue(PanelObjects(23).V(0), 0, 10000000)
        MinFitProbability = RangeSolver.ClampValue(PanelObjects(28).V(0), 0, 1)
        SearchWanted = CInt(PanelObjects(29).V(0))

        ModelChoice = CInt(PanelObjects(16).V(0))
        Select Case ModelChoice
            Case 0
                ' Case 0 keeps one character of this string per factor.
                ModelString = Left(StringTable.ReadString(1191722), FactorCount)
            Case 1, 2, 3, 4
                ModelString = Microsoft.VisualBasic.Strings.Format(ModelChoice, "") & _messages(52)
            Case Else
                ModelString = CStr(PanelObjects(18).V(0))
        End Select

        ChartHelpers.PollForCancel()
        CurrentModel = ModelString

        ' report options
        PlotSectionWanted = CInt(PanelObjects(39).V(0))
        ChartSectionWanted = CInt(PanelObjects(38).V(0))
        CountReportWanted = CInt(PanelObjects(37).V(0))
        ValueReportWanted = CInt(PanelObjects(36).V(0))
        MainSectionWanted = CInt(PanelObjects(34).V(0))
        SummarySectionWanted = CInt(PanelObjects(35).V(0))

        GlobalSettings.CurrentSheetFormat.ExtraRows = 100
        AutoReportModule.ResetDocumentState(ElementKind)

        TotalRows = ProcDataHelpers.GetNonEmptyRowCount()
        ' The analysis stops with a message when fewer than two rows are non-empty.
        If TotalRows < 2 Then
            _errorMessage = _messages(53)
            GoTo L2
        End If

        FitCapacity = 20
        FitCount = 0
        ReDim PearsonChiSquares(FitCapacity)
        ReDim LRChiSquares(FitCapacity)
        ReDim FitModels(FitCapacity)
        ReDim FitDF(FitCapacity)

        SetReportHeader()

        ' Each selected section stops the run at its first error message. When none of the three
        ' options is set, RunChecks runs by itself.
        If MainSectionWanted = 1 Or SummarySectionWanted = 1 Or SearchWanted = 1 Then
            If MainSectionWanted = 1 Then
                InitializeTableState()
                If Len(_errorMessage) > 0 Then
                    GoTo L2
                End If
                WriteMainSection()
            End If
            If SummarySectionWanted = 1 Then
                ComputeDistribution2()
                If Len(_errorMessage) > 0 Then
                    GoTo L2
                End If
                WriteSummarySection()
            End If
            If SearchWanted = 1 Then
                SolveCompatibility()
                If Len(_errorMessage) > 0 Then
                    GoTo L2
                End If
                ' StepModels(BestStep) is read only after SolveCompatibility has returned with no error
                ' message.
                CurrentModel = StepModels(BestStep)
                RunChecks()
                If Len(_errorMessage) > 0 Then
                    GoTo L2
                End If
            End If
        Else
            RunChecks()
            If Len(_errorMessage) > 0 Then
                GoTo L2
            End If
        End If

        AutoReportModule.ReadSectionList(0, Station, SectionLists, _messages)
        _panel.BuildProcSettingsReport(1, ElementKind)

L0:
        AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub

L1:
        System.Windows.Forms.Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume L0

L2:
        System.Windows.Forms.Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(_errorMessage)
    End Sub

    Private Sub RunChecks()
        BuildDesign()
        If Len(_errorMessage) > 0 Then
            Exit Sub
        End If

        BuildSegmentTable()
        ' FitCount counts how many times the segment table has been built.
        FitCount = FitCount + 1

        ProcessNotes()
        If Len(_errorMessage) > 0 Then
            Exit Sub
        End If

        If CountReportWanted = 1 Then
            WriteCountReport()
        End If
        If ValueReportWanted = 1 Then
            WriteValueReport()
        End If
        If ChartSectionWanted = 1 Then
            WriteChartSection()
            If Len(_errorMessage) > 0 Then
                Exit Sub
            End If
        End If
        If PlotSectionWanted = 1 Then
            WritePlotSection()
        End If
    End Sub

    Private Sub BuildSegmentTable()
        Row = FactorCount + 1
        Sequence = 1
        ReDim TermNames(ErrorTerm)
        ReDim TermDF(ErrorTerm)
        Signature = ""
        ChartHelpers.PollForCancel()

        ' one entry for each combination of factors
        For _rowIndex = 1 To CombinationCount
            Cursor = 1
            For Height = 1 To FactorCount
                ' Bit (Height - 1) of _rowIndex picks factor Height, so each _rowIndex from 1 to
                ' CombinationCount names one combination of factors. Its count is the product of (levels - 1)
                ' over the chosen factors, and its label joins the letters A, B, C and so on.
                ' Example: with FactorLevels 3 and 4, index 1 gives A = 2, index 2 gives B = 3, and
                ' index 3 gives AB = 6.
                If (_rowIndex And 2 ^ (Height - 1)) > 0 Then
                    Cursor = Cursor * (FactorLevels(Height) - 1)
                    Signature &= Chr(64 + Height)
                End If
            Next
            ' Sequence starts at 1 and adds each combination's count, so the example above ends at
            ' 1 + 2 + 3 + 6 = 12. That total is stored in TermDF(ErrorTerm).
            Sequence = Sequence + Cursor
            TermDF(_rowIndex) = Cursor
            TermNames(_rowIndex) = Signature
            Signature = ""
        Next

        ' Slots 0 and ErrorTerm are filled after the loop. Slot 0 always holds count 1, and both slots
        ' take their labels from the message table.
        TermDF(ErrorTerm) = Sequence
        TermDF(0) = 1
        TermNames(0) = _messages(54)
        TermNames(ErrorTerm) = _messages(55)

        For _rowIndex = 1 To CombinationCount
            Text = TermNames(_rowIndex)
            Stage = Len(Text)
        Next
    End Sub

End Class
End Namespace
