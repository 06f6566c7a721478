' Reads a Cox analysis setup from an array of panel controls, turns it into the shared Dataset and
' model state of the CoxAnalysis class, checks it, and then runs the analysis and writes the
' reports. The steps run in a fixed order: display options, table formats, the variable list, the
' model formula, a row count check, loading records, building design labels, the model search, and
' the optional reports. Any check that fails puts its message in Dataset.Comment and jumps to
' TryErrChk. Any run-time error after the handler is installed goes to PED.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
Partial Friend NotInheritable Class CoxAnalysis

#Region "Main Routine"

    Friend Sub LoadModelFromPanels(ByRef WhichTest As Integer, ByRef Panels() As Reporting2.PanelObjType, ByRef MainApp As ZENDEZO.PanelFrm)
        'Variable Declarations
        Dim FixType As Factors.FactorType
        Dim tVL As Object
        Dim N As Integer
        Dim DepVar1 As String
        Dim tVarName As String
        Dim tX As Integer
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim L As Integer
        Dim R As Integer

        ' Other methods of this partial class read these class-level fields, so they must be set
        ' before any of those methods is called.
        PanelObjects = Panels
        Panel = MainApp

        AutoReportModule.InitRuler(ReportHeader.TitleRuler)

        ReDim SectionList(1)

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0

        ReDim DisplayLabels(4)
        ReDim ColumnNames(4)

        ' The handler covers only the statements after this one. A failure in the setup lines
        ' above is not routed to PED.
        On Error GoTo PED

        InitializeReportTexts(WhichTest)

        '---------------------------------------------------------------
        'SET THE ANALYSIS AND DISPLAY OPTIONS
        '---------------------------------------------------------------
        Dataset.Buffer = CInt(PanelObjects(252).V(0))
        Dataset.Notes = CStr(PanelObjects(253).V(0))
        Dataset.PageLength = 1

        Dataset.Lag = CInt(PanelObjects(7).V(0))
        Dataset.ThreadCount = CInt(PanelObjects(17).V(0))
        Dataset.TimeColumn = CInt(PanelObjects(20).V(0))
        Dataset.Mark = CInt(PanelObjects(3).V(0))

        Dataset.ModelKind.Intercept = 0
        Dataset.ModelKind.NoInt = 1

        ' The panel value is stored one higher, so a panel entry of 2 gives a Depth of 3.
        Dataset.Depth = CInt(SpecialFunctions.ToDouble2(PanelObjects(212).V(0)) + 1)
        Dataset.Bandwidth = CInt(SpecialFunctions.ToDouble2(PanelObjects(188).V(0)))

        ' The Math member is looked up at run time by a name taken from the string table. The same
        ' member is applied to the values of panels 32 and 29, and the two results are added.
        Dataset.Checkpoint = CInt(NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {PanelObjects(32).V(0)}, Nothing, Nothing, Nothing) + NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {PanelObjects(29).V(0)}, Nothing, Nothing, Nothing))
        If NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {PanelObjects(27).V(0)}, Nothing, Nothing, Nothing) = 1 Or NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {PanelObjects(33).V(0)}, Nothing, Nothing, Nothing) = 1 Then Dataset.Retention = 1
        ' This line runs after the one above, so when both conditions hold, Retention ends at 2.
        ' When neither holds, Retention keeps whatever value it had before.
        If NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {PanelObjects(34).V(0)}, Nothing, Nothing, Nothing) = 1 Or NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {PanelObjects(35).V(0)}, Nothing, Nothing, Nothing) = 1 Then Dataset.Retention = 2

        ' Twelve panel values are added over three lines and then reduced to a flag. For example,
        ' two ticked boxes give a sum of 2, which becomes 1.
        Dataset.ResidualsNeeded = CInt(PanelObjects(26).V(0) + PanelObjects(27).V(0) + PanelObjects(28).V(0) + PanelObjects(29).V(0))
        Dataset.ResidualsNeeded = CInt(Dataset.ResidualsNeeded + PanelObjects(32).V(0) + PanelObjects(33).V(0) + PanelObjects(34).V(0) + PanelObjects(35).V(0))
        Dataset.ResidualsNeeded = CInt(Dataset.ResidualsNeeded + PanelObjects(36).V(0) + PanelObjects(37).V(0) + PanelObjects(16).V(0) + PanelObjects(48).V(0))
        If Dataset.ResidualsNeeded <> 0 Then Dataset.ResidualsNeeded = 1

        If Dataset.Checkpoint = 0 Then
            Dataset.Priority = 1
        Else
            Dataset.Priority = 0
        End If

        ' Codes 1 and 3 give Timeout 1, and codes 2 and 4 give Timeout 2. Only codes 1 and 2 set
        ' StrataCount to 1. Any other code sets both to zero. A Timeout of zero later turns on the
        ' term search and term report and turns off both Poisson reports.
        Select Case PanelObjects(211).V(0)
            Case 1
                Dataset.Timeout = 1
                Dataset.StrataCount = 1
            Case 2
                Dataset.Timeout = 2
                Dataset.StrataCount = 1
            Case 3
                Dataset.Timeout = 1
                Dataset.StrataCount = 0
            Case 4
                Dataset.Timeout = 2
                Dataset.StrataCount = 0
            Case Else
                Dataset.Timeout = 0
                Dataset.StrataCount = 0
        End Select

        DecimalPlaces = CInt(PanelObjects(15).V(0))

        ' Only a panel value of exactly 1 gives zero decimals. Every other value, including 0,
        ' gives two.
        If DecimalPlaces = 1 Then
            DecimalPlaces = 0
        Else
            DecimalPlaces = 2
        End If

        '---------------------------------------------------------------
        'SET THE PARAMETERS FOR THE TABLE(S)
        '---------------------------------------------------------------
        MinTermCount = 13
        ReDim FormatStrings(MinTermCount)
        For I = 1 To MinTermCount
            ' Each table slot takes its own three-character slice of one string-table entry: slot
            ' 1 reads characters 1–3, and slot 2 reads characters 4–6. When the slice does not
            ' give a positive number, the slot's format is left unset.
            tX = CInt(Val(Mid(StringTable.ReadString(978325), 1 + (I - 1) * 3, 3)))
            If tX > 0 Then
                ReportRow = CInt(PanelObjects(tX).V(0))
                Select Case ReportRow
                    Case 0
                        If DecimalPlaces = 2 Then
                            FormatStrings(I) = StringTable.ReadString(181898)
                        Else
                            FormatStrings(I) = StringTable.ReadString(978404)
                        End If
                    Case Else
                        ' A nonzero panel choice builds a mask from the choice minus one, so a
                        ' choice of 3 passes 2.
                        FormatStrings(I) = CurveFitting.BuildNumberMask(ReportRow - 1, 20, True)
                End Select
            End If
        Next I

        SpecialFunctions.ParseAlpha(PanelObjects(205).V(0), Dataset.Tolerance, VarCount)
        SpecialFunctions.ParseAlpha(PanelObjects(209).V(0), Dataset.Confidence, VarCount)
        ' Half the tolerance is passed to the quantile function, so 0.05 becomes 0.025. Abs keeps
        ' the slope non-negative whichever tail the function returns.
        Dataset.Slope = Math.Abs(DistributionFunctions.NormalQuantile(Dataset.Tolerance / 2))
        ' The label shows the complement as a percentage, so a tolerance of 0.05 gives 95.
        Dataset.ProjectName = ListSamples.FormatNumberValue(100 * (1 - Dataset.Tolerance), StringTable.ReadString(119942))

        Dataset.Step = CInt(SpecialFunctions.ToDouble2(PanelObjects(210).V(0)))
        ' Values below 1 fall back to 10, not 1, and values above 1000 are capped at 1000. For
        ' example, 0 becomes 10 and 5000 becomes 1000.
        If Dataset.Step < 1 Then Dataset.Step = 10
        If Dataset.Step > 1000 Then Dataset.Step = 1000

        ListSamples.LoadDefaultSizes(ConvergenceCode, 0)

        '---------------------------------------------------------------
        'CREATE VARIABLE LISTS USED IN THIS ANALYSIS
        '---------------------------------------------------------------
        ReDim FactorSpec(1)
        ProcDataHelpers.InitializeFactors(PanelObjects(9).V(0), 0, 0, Dataset.Version, FactorDefs)

        ColumnCount = CInt(PanelObjects(225).V(0))
        MissingCount = CInt(PanelObjects(226).V(0))

        TargetVarNo = SpecParser.ParseSingleIndex(0, PanelObjects(13).V(0))
        ' A zero index means the dependent-variable entry did not resolve to a column, so the
        ' analysis stops before any variable list is built.
        If TargetVarNo = 0 Then
            Dataset.Comment = StringTable.ReadString(978411)
            GoTo TryErrChk
        End If

        DepVar1 = CStr(PanelObjects(13).V(0))
        tVarName = CStr(PanelObjects(13).V(0) & StringTable.ReadString(978468))

        tVL = PanelObjects(10).V(0)
        tVL = Trim(CStr(tVL))
        If PanelLoader.IsBlank(CStr(tVL)) Then
            tVL = ""
        End If
        ' A blank list becomes just the suffixed dependent name. If the list already contains the
        ' primary marker, the marker is repeated before the separator and the name. Otherwise only
        ' the separator and the name are added.
        If Len(tVL) < 1 Then
            tVL = tVarName
        ElseIf InStr(CStr(tVL), Values.PrimaryText) > 0 Then
            tVL = tVL & Values.PrimaryText & StringTable.ReadString(50523) & tVarName
        Else
            tVL = tVL & StringTable.ReadString(50523) & tVarName
        End If

        ModelBuilder2.ParseFactors(tVL, ColumnCount, MissingCount, Dataset.MaxRetries, FactorList, False, "")

        ' The predictor count is the panel 9 factor count plus the count from the parsed list.
        ' When both are zero, there is nothing to fit.
        Dataset.ModelKind.NumXVars = Dataset.Version + Dataset.MaxRetries
        If Dataset.ModelKind.NumXVars = 0 Then
            Dataset.Comment = StringTable.ReadString(857393)
            GoTo TryErrChk
        End If

        ' Slots start at index 1. The four extra slots leave room for the variables that may be
        ' appended below.
        ReDim Dataset.ModelKind.Vars(Dataset.ModelKind.NumXVars + 4)
        N = 0
        ' The panel 9 factors are cloned with Fixed 1. The parsed factors follow with Fixed 2, are
        ' forced to the text-or-numeric type, and are reset.
        For J = 1 To Dataset.Version
            N = N + 1
            Dataset.ModelKind.Vars(N) = CType(FactorDefs(J).Clone(), Factors.FactorType)
            Dataset.ModelKind.Vars(N).Fixed = 1
        Next J

        For K = 1 To Dataset.MaxRetries
            N = N + 1
            Dataset.ModelKind.Vars(N) = CType(FactorList(K).Clone(), Factors.FactorType)
            Dataset.ModelKind.Vars(N).Fixed = 2
            Dataset.ModelKind.Vars(N).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
            ProcDataHelpers.ResetVariable(Dataset.ModelKind.Vars(N))
        Next K

        ProcDataHelpers.InitializeFactors(PanelObjects(4).V(0), 0, 0, NumberOfColumns, FactorList)
        ' Only the first variable chosen in panel 4 is used. Choosing none stops the analysis.
        If NumberOfColumns > 1 Then
            NumberOfColumns = 1
        ElseIf NumberOfColumns = 0 Then
            Dataset.Comment = StringTable.ReadString(978475)
            GoTo TryErrChk
        End If

        N = N + 1
        Dataset.ModelKind.Vars(N) = CType(FactorList(1).Clone(), Factors.FactorType)
        Dataset.ModelKind.Vars(N).Fixed = 1
        ' Rank records where this variable sits in Vars, and Order2 records its column number.
        Dataset.Rank = N
        Dataset.Order2 = FactorList(1).Var.VarNo
        Dataset.Caption = ProcDataHelpers.GetVarDisplayName(FactorList(1), ConvergenceCode, 0)

        ' FixType is filled only so that the target variable gets the same display-name formatting
        ' as the model variables.
        FixType.Var.VarNo = TargetVarNo
        FixType.VarName = ProcDataHelpers.FormatValueLabel(0, 0, 0, TargetVarNo)
        FixType.VarLabel = ProcDataHelpers.GetLabelText(TargetVarNo)
        ModelLabel = ProcDataHelpers.GetVarDisplayName(FixType, ConvergenceCode, 0)

        Dataset.Precision = 0
        Dataset.LineWidth = 0

        ' Panel 4 is parsed a second time. If it yields a variable, that variable is appended with
        ' Fixed 1, and its position and column are stored in MaxIterations and MinSampleSize.
        ProcDataHelpers.InitializeFactors(PanelObjects(4).V(0), 0, 0, NumberOfColumns, FactorList)
        If NumberOfColumns > 0 Then
            N = N + 1
            Dataset.ModelKind.Vars(N) = CType(FactorList(1).Clone(), Factors.FactorType)
            Dataset.ModelKind.Vars(N).Fixed = 1
            Dataset.MaxIterations = N
            Dataset.MinSampleSize = FactorList(1).Var.VarNo
            Dataset.OutputFile = ProcDataHelpers.GetVarDisplayName(FactorList(1), ConvergenceCode, 0)
            ProcDataHelpers.ResetVariable(Dataset.ModelKind.Vars(N))
            Dataset.InputFile = Trim(CStr(PanelObjects(5).V(0)))
            Dataset.DelimiterText = Trim(CStr(PanelObjects(6).V(0)))
        Else
            Dataset.MaxIterations = 0
            Dataset.MinSampleSize = 0
        End If

        ' An optional panel 11 variable is appended with Fixed 4. When it is absent, its position
        ' and column are zero and CutPoint is cleared.
        ProcDataHelpers.InitializeFactors(PanelObjects(11).V(0), 0, 0, NumberOfColumns, FactorList)
        If NumberOfColumns > 0 Then
            N = N + 1
            Dataset.ModelKind.Vars(N) = CType(FactorList(1).Clone(), Factors.FactorType)
            Dataset.ModelKind.Vars(N).Fixed = 4
            Dataset.RowCount = N
            Dataset.ColumnCount = FactorList(1).Var.VarNo
            Dataset.Footer = ProcDataHelpers.GetVarDisplayName(FactorList(1), ConvergenceCode, 0)
        Else
            Dataset.RowCount = 0
            Dataset.ColumnCount = 0
            CutPoint = 0
        End If

        ' Mode is the final number of filled Vars slots. The label and value arrays are sized from
        ' it, and MaxVarCount ends as the highest column number among those variables.
        Dataset.Mode = N
        ReDim Dataset.ModelKind.VLab(Dataset.Mode)
        Dataset.ModelKind.VLab(0) = StringTable.ReadString(341265)
        ReDim VariableValues(Dataset.Mode)
        MaxVarCount = 0
        For L = 1 To Dataset.Mode
            Dataset.ModelKind.VLab(L) = ProcDataHelpers.GetVarDisplayName(Dataset.ModelKind.Vars(L), ConvergenceCode, 0)
            VariableValues(L) = CType(Dataset.ModelKind.Vars(L).Var.Clone(), Values.ValueType)
            If MaxVarCount < Dataset.ModelKind.Vars(L).Var.VarNo Then
                MaxVarCount = Dataset.ModelKind.Vars(L).Var.VarNo
            End If
        Next L

        '---------------------------------------------------------------
        'SET MODEL
        '---------------------------------------------------------------
        Select Case PanelObjects(110).V(0)
            Case 0
                Dataset.ModelKind.MaxOrder = 1
            Case 1
                Dataset.ModelKind.MaxOrder = 2
            Case 2
                Dataset.ModelKind.MaxOrder = 3
            Case 3
                Dataset.ModelKind.MaxOrder = 4
            Case 4
                Dataset.ModelKind.MaxOrder = 0
            Case 5
                Dataset.ModelKind.MaxOrder = 5
        End Select

        ' Orders 0–4 build the formula from the variable list. Order 5, or any other value left
        ' over from before, reads a typed formula from panel 148 and an order from panel 128.
        Select Case Dataset.ModelKind.MaxOrder
            Case 0, 1, 2, 3, 4
                BuildInModelText(Dataset.ModelKind)
            Case Else
                Dataset.ModelKind.InModel = CStr(PanelObjects(148).V(0))
                Dataset.ModelKind.MaxOrder = CInt(SpecialFunctions.ToDouble2(PanelObjects(128).V(0)))
        End Select

        ' The formula is upper-cased and the dependent name is appended. Each replacement then
        ' repeats until the text stops changing, so runs of a pattern are fully collapsed rather
        ' than reduced by one pass.
        Dataset.ModelKind.InModel = UCase(Dataset.ModelKind.InModel) & StringTable.ReadString(393449) & UCase(DepVar1)
        Dataset.ModelKind.InModel = ListSamples.ReplaceUntilStable(Dataset.ModelKind.InModel, StringTable.ReadString(293051), StringTable.ReadString(50523))
        Dataset.ModelKind.InModel = ListSamples.ReplaceUntilStable(Dataset.ModelKind.InModel, StringTable.ReadString(280206), StringTable.ReadString(50523))

        ModelFitting.ParseModelFormula(Dataset.ModelKind)
        If Len(Dataset.ModelKind.FormError) > 0 Then
            Dataset.Comment = Dataset.ModelKind.FormError
            GoTo TryErrChk
        End If

        ' RecordCount becomes the largest last-filled row over all model variables, searched
        ' within the non-empty row count. At least two rows are needed to continue.
        SumCapacity = ProcDataHelpers.GetNonEmptyRowCount()
        RecordCount = 0
        For R = 1 To Dataset.Mode
            UsableRows = ProcDataHelpers.FindLastFilledRow(Dataset.ModelKind.Vars(R).Var.VarNo, SumCapacity)
            If UsableRows > RecordCount Then
                RecordCount = UsableRows
            End If
        Next R

        If RecordCount < 2 Then
            Dataset.Comment = StringTable.ReadString(969142)
            GoTo TryErrChk
        End If

        ChartHelpers.PollForCancel()

        AutoReportModule.ResetDocumentState(ReportHeader)

        ' The model search is enabled only when Timeout is zero and at least one of panels 197 and
        ' 198 is set.
        If Dataset.Timeout = 0 And (PanelObjects(197).V(0) = 1 Or PanelObjects(198).V(0) = 1) Then
            SearchEnabled = 1
        Else
            SearchEnabled = 0
        End If

        InitializeRulerTable()

        ChartHelpers.PollForCancel()

        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(878049))

        ' LoadRecords and RunModelSearch report failure through Dataset.Comment. Design labels are
        ' built only after records have loaded, and before the search that uses them.
        LoadRecords()
        If Len(Dataset.Comment) > 0 Then
            GoTo TryErrChk
        End If

        ModelBuilder2.BuildDesignLabels(Dataset.ModelKind.NoInt, Dataset.Rank, Dataset.Version, Dataset.ModelKind)

        SetTitle()

        SortIndex = 0
        RunModelSearch()
        If Len(Dataset.Comment) > 0 Then
            GoTo TryErrChk
        End If

        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(835070))

        '---------------------------------------------------------------
        'REPORTS
        '---------------------------------------------------------------
        If PanelObjects(196).V(0) <> 0 Then
            WriteSummaryReport()
        End If
        ' The Poisson reports are written only when Timeout is nonzero. The term report below is
        ' written only when Timeout is zero.
        If PanelObjects(30).V(0) <> 0 And Not (Dataset.Timeout = 0) Then
            WritePoissonSumReport()
        End If
        If PanelObjects(31).V(0) <> 0 And Not (Dataset.Timeout = 0) Then
            WritePoissonReport()
        End If
        If PanelObjects(23).V(0) <> 0 Then
            WriteCovariateReport()
        End If
        If PanelObjects(24).V(0) <> 0 Then
            WriteRegressionReport()
        End If
        If Dataset.Timeout = 0 Then
            If PanelObjects(197).V(0) = 1 Then
                WriteTermReport()
            End If
        End If

        ' The section list is read only after every chosen report has been written, so it reflects
        ' all of them.
        AutoReportModule.ReadSectionList(BreakLevel, PageWidth, SectionList, MessageTexts)

        Panel.BuildProcSettingsReport(1, ReportHeader)

' Both the normal path and the error handler end here, so the output view is restored and the
' cursor reset.
omega7:
        AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = Cursors.Default

        Exit Sub
' Any run-time error after the handler was installed shows a general error message, then resumes
' at omega7 to restore the output view.
PED:
        System.Windows.Forms.Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume omega7
' A failed check lands here. It shows the stored message and ends the method without passing
' through omega7, so RestoreOutputView is not called on this path.
TryErrChk:
        System.Windows.Forms.Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(Dataset.Comment)

    End Sub
#End Region


End Class
End Namespace
