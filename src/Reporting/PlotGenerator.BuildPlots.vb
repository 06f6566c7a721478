' Prepares and draws diagnostic plots for a parsed formula, sharing all state through class fields
' instead of parameters. PrepareDataSets parses the command, converts it to postfix, records the
' dependent and other variable columns and sizes the observation arrays. BuildAllPlots,
' BuildScatterPlot and BuildWmfPlot then read ObservedValues and YValues and leave out any entry
' equal to -1.7E+308. BuildScatterPlot relies on CharIndex, which BuildAllPlots sets before each
' call. Each renderer runs only when at least one usable point remains, and wmfNames.IdWmf is set
' first to choose the output slot.
Namespace Reporting
Partial Friend NotInheritable Class PlotGenerator

#Region "Variable Declarations"

#End Region

    ''' <summary>
    ''' Needs at least two operands on OperandStack, whose top is at OutCount - 1. For example, with
    ''' OutCount = 3 it reads Y from slot 2 and X from slot 1, then leaves OutCount at 2 so the pair
    ''' takes one slot.
    ''' </summary>
    Private Sub CheckMissingPair()
        ResultMessage = ""
        If OutCount - 2 < 0 Then
            ResultMessage = StringTable.ReadString(836783)
            Exit Sub
        End If
        ArgumentY = OperandStack(OutCount - 1)
        ArgumentX = OperandStack(OutCount - 2)
        ' If either operand equals the -1.7E+308 value, PowerErrorFlag is set to 1. FunctionResult
        ' is preset to the same value as a default.
        If ArgumentY = -1.7E+308 Or ArgumentX = -1.7E+308 Then
            PowerErrorFlag = 1
        Else
            PowerErrorFlag = 0
        End If
        OutCount = OutCount - 1
        FunctionResult = -1.7E+308
    End Sub

    ''' <summary>
    ''' Like CheckMissingPair but for one operand. It only reads the top of OperandStack and leaves
    ''' OutCount unchanged, and it has no check that OutCount is at least 1.
    ''' </summary>
    Private Sub CheckMissingValue()
        ArgumentY = OperandStack(OutCount - 1)
        If ArgumentY = -1.7E+308 Then
            PowerErrorFlag = 1
        Else
            PowerErrorFlag = 0
        End If
        FunctionResult = -1.7E+308
    End Sub

    ''' <summary>
    ''' Replaces each parameter label in SummaryLabel with its value, wrapped in the same pair of
    ''' delimiters, one ReplaceWithMode call per parameter.
    ''' </summary>
    Private Sub BuildLabelRows()
        For CharIndex = 1 To ParamLimit
            ErrorLine = StringTable.ReadString(37525) & LabelList(CharIndex) & StringTable.ReadString(37224)
            ' When DecimalPlaces is 2, the value goes through CSng first, so it prints with single
            ' precision and fewer digits.
            If DecimalPlaces = 2 Then
                LabelText = Trim(CStr(CSng(ParamValues(CharIndex))))
            Else
                LabelText = Trim(CStr(ParamValues(CharIndex)))
            End If
            LabelText = StringTable.ReadString(37525) & LabelText & StringTable.ReadString(37224)
            SummaryLabel = ListSamples.ReplaceWithMode(0, SummaryLabel, ErrorLine, LabelText)
        Next
        ' Clears the scratch strings so later code does not see text left from the last parameter.
        LabelText = ""
        ErrorLine = ""
        UpperToken = ""
    End Sub

    Private Sub BuildWmfPlot(ByRef wmfNames As RegressionModule.WmfNameType)
        Dim title As String
        ValueIndex = 0
        ' ColumnIndexes gets the sort order of ObservedValues. The loop then copies the values in
        ' that order into ResidualValues starting at slot 1, skipping -1.7E+308 entries, so
        ' ValueIndex ends up as the count of values kept.
        ReDim ColumnIndexes(NumObservations)
        ArraySorter.ArgSortDoubles(NumObservations, ObservedValues, ColumnIndexes)
        ReDim ResidualValues(NumObservations)
        For ObsIndex = 1 To NumObservations
            If ObservedValues(ColumnIndexes(ObsIndex)) <> -1.7E+308 Then
                ValueIndex = ValueIndex + 1
                ResidualValues(ValueIndex) = ObservedValues(ColumnIndexes(ObsIndex))
            End If
        Next
        If ValueIndex > 0 Then
            ChartHelpers.PollForCancel()
            title = StringTable.ReadString(566612) & TitleSuffix
            ' Slot 1 of wmfNames receives the probability plot. Its NumPlots and WmfName are
            ' passed by reference to the renderer.
            wmfNames.IdWmf = 1
            PlotRenderer2.ShowProbPlot(PanelObjects(151), PanelObjects(152), VariableLabelIndex, wmfNames.Wmf(wmfNames.IdWmf).NumPlots, wmfNames.Wmf(wmfNames.IdWmf).WmfName, ValueIndex, ResidualValues, title, PanelForm, 1, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Draws one scatter plot per CharIndex from 1 to VarIndex - 1. VarIndex is ErrorCount + 1, so
    ''' the final slot is never drawn here. For example, ErrorCount = 3 gives CharIndex 1, 2 and 3.
    ''' </summary>
    Private Sub BuildAllPlots(ByRef wmfNames As RegressionModule.WmfNameType)
        For CharIndex = 1 To VarIndex - 1
            BuildScatterPlot(wmfNames)
            ChartHelpers.PollForCancel()
        Next
    End Sub

    ''' <summary>
    ''' PlotKind picks the layout and the PanelObjects pair: 2 uses 155/156, 4 uses 159/160 and 5
    ''' uses 163/164. Only case 5 reads the current CharIndex.
    ''' </summary>
    Private Sub BuildScatterPlot(ByRef wmfNames As RegressionModule.WmfNameType)
        Dim editIndex As Integer, panelIndex As Integer
        Dim inParms As LegendStructures.SpInParmsType
        inParms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        inParms.Overlay = 0
        inParms.NumGroups = 1
        ReDim inParms.GroupName(1)
        inParms.GroupName(1) = StringTable.ReadString(121486)
        inParms.Labels.GroupLabel = StringTable.ReadString(26756)
        inParms.Labels.TextLabel1 = ""
        inParms.Labels.TextLabel2 = ""
        inParms.Labels.LoadVariableInfo(0, 0, 0)
        Dim plotArray() As LegendStructures.PlotArrayType
        Select Case PlotKind
            Case 2
                panelIndex = 155
                editIndex = 156
                inParms.Labels.YVar = StringTable.ReadString(14010)
                inParms.Labels.XVar = StringTable.ReadString(10584)
                inParms.Labels.LabelX = inParms.Labels.XVar
                inParms.Labels.LabelY = inParms.Labels.YVar
                inParms.Labels.LabelT = inParms.Labels.LabelY & StringTable.ReadString(566694) & inParms.Labels.LabelX
                inParms.Labels.GroupLabel = ""
                inParms.OutMsg = StringTable.ReadString(1112773)
            Case 4
                panelIndex = 159
                editIndex = 160
                inParms.Labels.YVar = StringTable.ReadString(14010)
                inParms.Labels.XVar = StringTable.ReadString(567592)
                inParms.Labels.LabelX = inParms.Labels.XVar
                inParms.Labels.LabelY = inParms.Labels.YVar
                inParms.Labels.LabelT = inParms.Labels.LabelY & StringTable.ReadString(566694) & inParms.Labels.LabelX
                inParms.Labels.GroupLabel = ""
                inParms.OutMsg = StringTable.ReadString(1112720)
            Case 5
                panelIndex = 163
                editIndex = 164
                ' The X axis label and the variable info come from the column stored in
                ' PanelValues(CharIndex). The message ends with the CharIndex number so each
                ' plot's output can be told apart.
                inParms.Labels.XVar = ProcDataHelpers.FormatValueLabel(VariableLabelIndex, 0, 0, PanelValues(CharIndex).VarNo)
                inParms.Labels.YVar = StringTable.ReadString(14010)
                inParms.Labels.LabelX = inParms.Labels.XVar
                inParms.Labels.LabelY = inParms.Labels.YVar
                inParms.Labels.LabelT = inParms.Labels.LabelY & StringTable.ReadString(566694) & inParms.Labels.LabelX
                inParms.Labels.GroupLabel = ""
                inParms.OutMsg = StringTable.ReadString(1115363) & CharIndex.ToString()
                inParms.Labels.LoadVariableInfo(PanelValues(CharIndex).VarNo, 0, 0)
        End Select
        inParms.VariableLabels = VariableLabelIndex
        inParms.EditInteractive = CInt(PanelObjects(editIndex).V(0))
        With PanelObjects(panelIndex)
            inParms.PlotSubType = .PlotSubType
            inParms.ShowRadiusPct = .ShowRadiusPct
            inParms.ShowAlpha = .ShowAlpha
            inParms.ShowNoInt = .ShowNoInt
        End With
        ' plotArray is sized for every observation, but only rows whose observed value is not
        ' -1.7E+308 are packed into it. Text keeps the original row number as the point label.
        PlotCount = 0
        inParms.NumRows = NumObservations
        ReDim plotArray(inParms.NumRows)
        For RowIndex = 1 To NumObservations
            If ObservedValues(RowIndex) <> -1.7E+308 Then
                PlotCount = PlotCount + 1
                plotArray(PlotCount).Text = RowIndex.ToString()
                plotArray(PlotCount).W = 1
                plotArray(PlotCount).F = 1
                plotArray(PlotCount).Group = 1
                ' Y is always the observed value. X is the row number for kind 2 and YValues for
                ' kind 4. For kind 5, X is the sheet value at that row, which is why Row must be
                ' set before GetSheetValue is called.
                Select Case PlotKind
                    Case 2
                        plotArray(PlotCount).Y = ObservedValues(RowIndex)
                        plotArray(PlotCount).X = RowIndex
                    Case 4
                        plotArray(PlotCount).Y = ObservedValues(RowIndex)
                        plotArray(PlotCount).X = YValues(RowIndex)
                    Case 5
                        PanelValues(CharIndex).Row = RowIndex
                        plotArray(PlotCount).Y = ObservedValues(RowIndex)
                        plotArray(PlotCount).X = ProcDataHelpers.GetSheetValue(PanelValues(CharIndex))
                End Select
            End If
        Next
        ChartHelpers.PollForCancel()
        If PlotCount > 0 Then
            ' NumRows is reduced to the number of points actually filled. IdWmf is set to PlotKind
            ' so each kind writes to its own slot.
            inParms.NumRows = PlotCount
            wmfNames.IdWmf = PlotKind
            PlotRenderer3.ShowScatterPlotDialog(inParms, plotArray, wmfNames.Wmf(wmfNames.IdWmf).NumPlots, wmfNames.Wmf(wmfNames.IdWmf).WmfName, PanelObjects(panelIndex).V(0), PanelForm)
        End If
    End Sub

    Private Sub PrepareDataSets()
        ' Exits before parsing when CommandText compares at or below this string.
        If CommandText <= StringTable.ReadString(50523) Then
            Exit Sub
        End If
        ParseCommand()
        ChartHelpers.PollForCancel()
        ' ParseCommand and ConvertInfixToPostfix report failure through ResultMessage, so each
        ' step is checked before the next one runs.
        If ResultMessage <> "" Then
            Exit Sub
        End If
        ConvertInfixToPostfix()
        ChartHelpers.PollForCancel()
        If ResultMessage <> "" Then
            Exit Sub
        End If
        ReDim OptionNames(TokenCount)
        ReDim FormulaParts(TokenCount)
        ReDim RowMap(TokenCount)
        TypeCode = 0
        ' Copies every token into FormulaParts and OptionNames. TypeCode counts the tokens that
        ' contain the given substring, and RowMap stores their token positions starting at slot 1.
        For LoopIndex = 1 To TokenCount
            FormulaParts(LoopIndex) = TokenList(LoopIndex)
            OptionNames(LoopIndex) = TokenList(LoopIndex)
            If InStr(OptionNames(LoopIndex), StringTable.ReadString(559482)) > 0 Then
                TypeCode = TypeCode + 1
                RowMap(TypeCode) = LoopIndex
            End If
        Next
        If DependentIndex < 1 Then
            ResultMessage = GlobalSettings.UpdateMessages(584)
            Exit Sub
        End If
        ' There are ErrorCount value columns, plus the dependent column in the last slot,
        ' VarIndex.
        VarIndex = ErrorCount + 1
        ReDim ObsIndexes(VarIndex)
        ReDim PanelValues(VarIndex)
        ObsIndexes(VarIndex) = DependentIndex
        PanelValues(VarIndex).VarNo = DependentIndex
        GroupCount = ProcDataHelpers.GetNonEmptyRowCount()
        ' LabelIndex becomes the deepest last filled row found across the dependent column and
        ' every value column. This later becomes the observation count.
        LabelIndex = ProcDataHelpers.FindLastFilledRow(DependentIndex, GroupCount)
        For CharIndex = 1 To ErrorCount
            PanelValues(CharIndex).VarNo = ValueIndexes(CharIndex)
            ObsIndexes(CharIndex) = ValueIndexes(CharIndex)
            SearchDepth = ProcDataHelpers.FindLastFilledRow(ObsIndexes(CharIndex), GroupCount)
            If SearchDepth > LabelIndex Then
                LabelIndex = SearchDepth
            End If
        Next
        ' Builds ColMap as the distinct ValueIndexes in first-seen order, with PassCounter as
        ' their count. For example, {4, 7, 4} gives ColMap {4, 7} and PassCounter = 2.
        ReDim ColMap(ErrorCount)
        PassCounter = 0
        For CharIndex = 1 To ErrorCount
            PlotLevel = ValueIndexes(CharIndex)
            ScanIndex = 0
            For ElementIndex = 1 To PassCounter
                If ColMap(ElementIndex) = PlotLevel Then
                    ScanIndex = 1
                    Exit For
                End If
            Next
            If ScanIndex = 0 Then
                PassCounter = PassCounter + 1
                ColMap(PassCounter) = PlotLevel
            End If
        Next
        NumObservations = LabelIndex
        ' Fewer than two rows stops preparation with an error message. The arrays are sized only
        ' when there are enough rows, and callers fill them from slot 1.
        If NumObservations < 2 Then
            ResultMessage = GlobalSettings.UpdateMessages(585)
            Exit Sub
        End If
        ReDim ObservedValues(NumObservations)
        ReDim YValues(NumObservations)
    End Sub

End Class
End Namespace
