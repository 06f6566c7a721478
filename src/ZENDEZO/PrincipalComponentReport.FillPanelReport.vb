' Turns the values of an analysis panel's controls into options, runs a chain of ClusterAnalysis
' matrix steps, and then writes whichever report sections the panel asks for. The panel values and
' the form are stored in class fields, and each step reads and writes shared matrices and option
' fields, so the steps must run in the order shown. Each numerical step reports failure through
' TableType, and each local helper reports failure through FormattedLabel. On a failure the code
' jumps to Terminate, which shows a fatal message. Runtime errors go to ErrorTrap, which shows an
' error message and resumes at RestorePage.
Option Strict Off
Option Explicit On

Imports System.Math

Namespace ZENDEZO
Partial Public NotInheritable Class PrincipalComponentReport

    ''' <summary>
    ''' Builds the whole report for procedure id 53 or 48. The arrays and the form are kept in
    ''' fields so that the Build*, ProcessPairs and ExportResults helpers can read the same panel
    ''' values.
    ''' </summary>
    Friend Sub FillPanelReport(ByRef procId As Integer, _
                  ByRef objs As Reporting.Reporting2.PanelObjType(), _
                  ByRef frm As PanelFrm)

        Dim wmfData As Reporting.RegressionModule.WmfNameType
        Dim i As Integer
        Dim dimSign As Integer()
        Dim numDimSign As Integer
        Dim numPairSign As Integer
        Dim sectionTitle As String
        Dim sectionTitle2 As String

        i = 53

        ' Every later read of PanelObjects and ReportPanel, including those inside the helper
        ' routines, goes through these two fields.
        PanelObjects = objs
        ReportPanel = frm

        Reporting.AutoReportModule.InitRuler(HeaderInfo.TitleRuler)

        ' Id 53 selects Stages 0 and id 48 selects Stages 1. Any other id leaves Stages at
        ' whatever value it already held.
        Select Case procId
            Case 53
                Options.Stages = 0
            Case 48
                Options.Stages = 1
        End Select

        ReDim ValueArray(6)

        'Show the hourglass cursor.
        Cursor.Current = Cursors.WaitCursor

        ' The update error code is cleared before any work starts.
        Reporting.GlobalSettings.UpdateErrorCode = 0

        'Dimension output arrays.
        ReDim GroupNames(4)

        ' Errors raised above this line are not routed to ErrorTrap.
        On Error GoTo ErrorTrap

        ' TitleLabels is filled for this procedure id and is passed later to the estimation and
        ' SyncState calls.
        Reporting.StringTables2.LoadStringTable(procId, TitleLabels)
        Reporting.ListSamples.LoadDefaultSizes(HeaderCount, 0)

        If Options.Stages = 0 Then
            ' Options.Code is 1 minus panel object 37, so a value of 1 gives Code 0 and a value of
            ' 0 gives Code 1. Stage 1 forces Code to 1 and reuses objects 6 and 7 as the column
            ' count and row index instead.
            Options.Code = CInt(1 - PanelObjects(37).V(0))
            Options.Category = CInt(PanelObjects(6).V(0))
            ' The category picks which object the threshold comes from: 0 uses object 7, 1 uses
            ' object 53 and 2 uses object 54. Any other category leaves Threshold unchanged.
            Select Case Options.Category
                Case 0
                    Options.Threshold = Reporting.SpecialFunctions.ToDouble2(PanelObjects(7).V(0))
                Case 1
                    Options.Threshold = Reporting.SpecialFunctions.ToDouble2(PanelObjects(53).V(0))
                Case 2
                    Options.Threshold = Reporting.SpecialFunctions.ToDouble2(PanelObjects(54).V(0))
            End Select
        Else
            Options.Code = 1
            Options.ColumnCount = CInt(Reporting.SpecialFunctions.ToDouble2(PanelObjects(6).V(0)))
            RowIndex = CInt(Reporting.SpecialFunctions.ToDouble2(PanelObjects(7).V(0)))
        End If

        ' Flag 1 or 2 picks a section name. Any other value leaves SectionName empty.
        Options.Flag = CInt(PanelObjects(3).V(0))
        Select Case Options.Flag
            Case 1
                SectionName = Reporting.StringTable.ReadString(1286641)
            Case 2
                SectionName = Reporting.StringTable.ReadString(1286688)
            Case Else
                SectionName = ""
        End Select

        ' When Code is 0 and Flag is nonzero, the run stops before any variables are read.
        If (Options.Code = 0) Then
            If (Options.Flag <> 0) Then
                FormattedLabel = Reporting.StringTable.ReadString(859836)
                GoTo Terminate
            End If
        End If

        Options.Step = CInt(PanelObjects(2).V(0))

        ' Margin goes through ClampValue with bounds 0 and 100000, and Alpha8 with bounds 0 and 1.
        Options.Margin = Reporting.RangeSolver.ClampValue(PanelObjects(14).V(0), 0, 100000)
        Options.Alpha8 = Reporting.RangeSolver.ClampValue(PanelObjects(13).V(0), 0, 1)

        Options.Tolerance = Reporting.SpecialFunctions.ToDouble2(PanelObjects(9).V(0))

        Options.Count = CInt(PanelObjects(5).V(0))
        Options.Replicates = CInt(PanelObjects(4).V(0))
        Options.Group = CInt(Reporting.SpecialFunctions.ToDouble2(PanelObjects(8).V(0)))

        ' When Count and Replicates are both zero, Group is forced to 0 whatever object 8 held.
        If (Options.Count = 0 And Options.Replicates = 0) Then Options.Group = 0

        ' Only Replicates values 0, 1 and 2 set TitlePrefix. Any other value keeps the previous
        ' prefix.
        Select Case Options.Replicates
            Case 0
                TitlePrefix = Reporting.StringTable.ReadString(167297)
            Case 1
                TitlePrefix = Reporting.StringTable.ReadString(181901)
            Case 2
                TitlePrefix = Reporting.StringTable.ReadString(1286739)
        End Select

        Select Case Options.Count
            Case 0
                SecondTitle = Reporting.StringTable.ReadString(167297)
            Case Else
                ' The title joins the group number and Tolerance.ToString(), so the tolerance is
                ' formatted with the current culture.
                SecondTitle = Reporting.StringTable.ReadString(1286804) & Options.Group & Reporting.StringTable.ReadString(1286831) & Options.Tolerance.ToString()
        End Select

        ' After this call, Options.Index is used as the number of factors in Factors, indexed from
        ' 1.
        Reporting.ProcDataHelpers.InitializeFactors(PanelObjects(1).V(0), 0, 0, Options.Index, Factors)

        ' The column count is capped at the factor count, so a request for 5 columns with 3
        ' factors becomes 3.
        If (Options.ColumnCount > Options.Index) Then
            Options.ColumnCount = Options.Index
        End If

        ' A run with no factors stops here with a message.
        If (Options.Index < 1) Then
            FormattedLabel = Reporting.StringTable.ReadString(835158)
            GoTo Terminate
        End If

        Options.Value9.InternalType = Enums._InternalType.Text
        ' A positive variable number reads that variable's name and then its format. The name is
        ' copied into Label before Info2 is passed to the second read. A format is applied only
        ' when it is non-empty.
        Options.Value9.VarNo = Reporting.SpecParser.ParseSingleIndex(0, PanelObjects(10).V(0))
        If (Options.Value9.VarNo > 0) Then
            Reporting.ProcDataHelpers.ReadVarInfoFromActiveSheet(Reporting.AppEnums.SettingKey.Zero, Options.Value9.VarNo, Options.Info2)
            Options.Label = Options.Info2.Name
            Reporting.ProcDataHelpers.ReadVarInfoFromActiveSheet(Reporting.AppEnums.SettingKey.Three, Options.Value9.VarNo, Options.Info2)
            If (Len(Options.Info2.Format) > 0) Then
                Options.Value9.Format = Options.Info2.Format
                Options.Value9.formatflag = 1
            End If
        End If

        BlockCount = CInt(PanelObjects(16).V(0))
        ' Each pair of panel objects is combined as a + 2b. With 0/1 inputs this gives 0 to 3: 1
        ' means the first variant only, 2 means the second only, and 3 means both. The
        ' section-header blocks further down test for exactly these values.
        RowSpan = CInt(PanelObjects(17).V(0) + 2 * PanelObjects(18).V(0))
        ColumnSpan = CInt(PanelObjects(19).V(0))
        LevelIndex = CInt(PanelObjects(20).V(0) + 2 * PanelObjects(21).V(0))
        CategoryCount = CInt(PanelObjects(22).V(0) + 2 * PanelObjects(23).V(0))
        PlotMode = CInt(PanelObjects(26).V(0) + 2 * PanelObjects(27).V(0))

        DefaultLevel = CInt(PanelObjects(28).V(0))
        ItemCount = CInt(PanelObjects(29).V(0))
        StepIndex = CInt(PanelObjects(30).V(0))

        ' Stage 1 never uses GroupIndex, so it is forced to 0.
        If Options.Stages = 0 Then
            GroupIndex = CInt(PanelObjects(34).V(0))
        Else
            GroupIndex = 0
        End If
        PanelFlag = CInt(PanelObjects(31).V(0))
        PageCount = CInt(Reporting.SpecialFunctions.ToDouble2(PanelObjects(15).V(0)))
        ' Any nonzero value in object 24 or object 32 becomes the flag 1.
        If PanelObjects(24).V(0) = 0 Then
            IterationCount = 0
        Else
            IterationCount = 1
        End If
        If PanelObjects(32).V(0) = 0 Then
            TypeCount = 0
        Else
            TypeCount = 1
        End If

        PlotPanelCount = 0

        ' Labels and ValueDefinitions have Index + 1 slots. Slot 0 of Labels is a fixed heading,
        ' and slots 1 to Index hold the factors, so Labels(k) names factor k.
        ReDim Labels(Options.Index)
        Labels(0) = Reporting.StringTable.ReadString(207229)
        ReDim ValueDefinitions(Options.Index)
        Options.Sample = 0
        For RowsPerPage = 1 To Options.Index
            Labels(RowsPerPage) = Reporting.ProcDataHelpers.GetVarDisplayName(Factors(RowsPerPage), HeaderCount, 0)
            ValueDefinitions(RowsPerPage) = Factors(RowsPerPage).Var
            ' Options.Sample ends as the largest variable number among the factors. For example,
            ' factors with variable numbers 4, 9 and 2 give 9.
            If (Options.Sample < Factors(RowsPerPage).Var.VarNo) Then Options.Sample = Factors(RowsPerPage).Var.VarNo
        Next
        ' Kind takes the count of non-empty rows found here.
        Options.Rank = Reporting.ProcDataHelpers.GetNonEmptyRowCount()
        Reporting.ChartHelpers.PollForCancel()
        Options.Mode = 1
        Options.Kind = Options.Rank

        ' Slots 1 to numDimSign hold the codes 1, 2 and 3 for objects 141, 142 and 144, in that
        ' order. For example, if only objects 141 and 144 are set, numDimSign is 2, dimSign(1) is
        ' 1 and dimSign(2) is 3.
        dimSign = New Integer(6) {}
        numDimSign = 0
        numPairSign = 0
        If PanelObjects(141).V(0) <> 0 Then
            numPairSign = 1
            numDimSign += 1
            dimSign(numDimSign) = 1
        End If
        If PanelObjects(142).V(0) <> 0 Then
            numPairSign = 1
            numDimSign += 1
            dimSign(numDimSign) = 2
        End If
        If PanelObjects(144).V(0) <> 0 Then
            numPairSign = 1
            numDimSign += 1
            dimSign(numDimSign) = 3
        End If

        ' A value of 1 in object 12 gives 0 decimal places. Any other value gives 2.
        DecimalPlaces = CInt(PanelObjects(12).V(0))
        If DecimalPlaces = 1 Then
            DecimalPlaces = 0
        Else
            DecimalPlaces = 2
        End If

        ' The document state and rulers are reset before the titles are set, so the title lines
        ' below are not overwritten.
        Reporting.AutoReportModule.ResetDocumentState(HeaderInfo)

        Call InitializeRulers()
        Select Case Options.Stages
            Case 0
                HeaderInfo.Ptt.Title = Reporting.StringTable.ReadString(1286860)
            Case 1
                HeaderInfo.Ptt.Title = Reporting.StringTable.ReadString(1286919)
        End Select
        HeaderInfo.Ptt.Line2a = ""
        HeaderInfo.Ptt.Line2b = ""
        HeaderInfo.Ptt.Line3a = ""
        HeaderInfo.Ptt.Line3b = ""

        ' Step 0 runs the iterative estimation, where TableType 1 means failure. Any other step
        ' builds the correlation matrix, where TableType 1, 2 and 3 each stop with their own
        ' message.
        If Options.Step = 0 Then
            Call Reporting.ClusterAnalysis.RunIterativeEstimation(Options,
                                          TableType,
                                          CaseIndexes,
                                          OrderIndex,
                                          Data,
                                          XMatrix,
                                          SecondaryMatrix,
                                          CoefficientMatrix,
                                          TotalsVector,
                                          RankIndexes,
                                          ObsValues,
                                          SquaredValues,
                                          MeanVector,
                                          StdErrors,
                                          RecordArray,
                                          TitleLabels,
                                          ValueDefinitions,
                                          ReportPanel)
            If (TableType = 1) Then
                FormattedLabel = Reporting.StringTable.ReadString(834920)
                GoTo Terminate
            End If
        Else
            Call Reporting.ClusterAnalysis.BuildCorrelationMatrix(Options,
                                          TableType,
                                          XMatrix,
                                          SecondaryMatrix,
                                          CoefficientMatrix,
                                          MeanVector,
                                          StdErrors,
                                          ObsValues,
                                          Data,
                                          ValueDefinitions)
            Select Case TableType
                Case 1
                    FormattedLabel = Reporting.StringTable.ReadString(860441)
                    GoTo Terminate
                Case 2
                    FormattedLabel = Reporting.StringTable.ReadString(860520)
                    GoTo Terminate
                Case 3
                    FormattedLabel = Reporting.StringTable.ReadString(860607)
                    GoTo Terminate
            End Select
        End If

        With ReportPanel
            Call Reporting.StyleMapper.AppendLine(.RichTextBox_Notes, Reporting.StringTable.ReadString(860741))
        End With
        ' A TableType of -1 stops with a general message and 0 continues. Any positive k stops
        ' with a message that names factor k through Labels(k).
        Call Reporting.ClusterAnalysis.ComputeCholeskyFactor(Options,
                                  TableType,
                                  XMatrix,
                                  CoefficientMatrix,
                                  ValueMatrix)
        Select Case TableType
            Case -1
                FormattedLabel = Reporting.StringTable.ReadString(860232)
                GoTo Terminate
            Case 0
            Case Else
                FormattedLabel = Reporting.StringTable.ReadString(1286950) & Labels(TableType) & Reporting.StringTable.ReadString(1286993)
                GoTo Terminate
        End Select

        ' In stage 1, ComputeCorrelations and RunIterations report failure by leaving text in
        ' FormattedLabel, which is tested right after each call.
        If Options.Stages = 1 Then
            Call ComputeCorrelations()
            If Len(FormattedLabel) > 0 Then GoTo Terminate
            Call RunIterations()
            If Len(FormattedLabel) > 0 Then GoTo Terminate
            With ReportPanel
                Call Reporting.StyleMapper.AppendLine(.RichTextBox_Notes, Reporting.StringTable.ReadString(860784))
            End With
            Call Reporting.ClusterAnalysis.InitializeCovarianceMatrices(Options,
                                      TableType,
                                      ObservedCounts,
                                      ObsValues,
                                      XMatrix,
                                      SecondaryMatrix,
                                      Weights,
                                      ParamMatrixB)
            ' The stage 1 status check matches the one in the other branch, except for the text
            ' that follows the TableType number.
            Select Case TableType
                Case -1
                    FormattedLabel = Reporting.StringTable.ReadString(860390)
                    GoTo Terminate
                Case 0
                Case Else
                    FormattedLabel = Reporting.StringTable.ReadString(830955) & TableType & Reporting.StringTable.ReadString(1287016)
                    GoTo Terminate
            End Select
        Else
            With ReportPanel
                Call Reporting.StyleMapper.AppendLine(.RichTextBox_Notes, Reporting.StringTable.ReadString(860784))
            End With
            Call Reporting.ClusterAnalysis.InitializeCovarianceMatrices(Options,
                                      TableType,
                                      ObservedCounts,
                                      ObsValues,
                                      XMatrix,
                                      SecondaryMatrix,
                                      Weights,
                                      ParamMatrixB)
            Select Case TableType
                Case -1
                    FormattedLabel = Reporting.StringTable.ReadString(860390)
                    GoTo Terminate
                Case 0
                Case Else
                    FormattedLabel = Reporting.StringTable.ReadString(830955) & TableType & Reporting.StringTable.ReadString(1287123)
                    GoTo Terminate
            End Select

            ' Component selection runs only outside stage 1. TableType 1 or 3 stops with a message
            ' that depends on the stage, and 2 stops with a single message.
            Call Reporting.ClusterAnalysis.SelectComponentCount(Options,
                                      TableType,
                                      Weights)
            Select Case TableType
                Case 1
                    Select Case Options.Stages
                        Case 0
                            FormattedLabel = Reporting.StringTable.ReadString(1287461)
                            GoTo Terminate
                        Case 1
                            FormattedLabel = Reporting.StringTable.ReadString(859959)
                            GoTo Terminate
                        Case Else
                            GoTo Terminate
                    End Select
                Case 2
                    FormattedLabel = Reporting.StringTable.ReadString(860022)
                    GoTo Terminate
                Case 3
                    Select Case Options.Stages
                        Case 0
                            FormattedLabel = Reporting.StringTable.ReadString(1287530)
                            GoTo Terminate
                        Case 1
                            FormattedLabel = Reporting.StringTable.ReadString(860087)
                            GoTo Terminate
                        Case Else
                            GoTo Terminate
                    End Select
            End Select
        End If

        With ReportPanel
            Call Reporting.StyleMapper.AppendLine(.RichTextBox_Notes, Reporting.StringTable.ReadString(1287619))
        End With
        ' These two steps report no status. Any problem inside them reaches this method only as a
        ' runtime error through ErrorTrap.
        Call Reporting.ClusterAnalysis.ComputeCorrelationMatrices(Options,
                               Weights,
                               ColumnScores,
                               StdErrors,
                               XMatrix,
                               SecondaryMatrix,
                               CoefficientMatrix,
                               MatrixA,
                               MatrixC,
                               ExpectedValues)
        With ReportPanel
            Call Reporting.StyleMapper.AppendLine(.RichTextBox_Notes, Reporting.StringTable.ReadString(860878))
        End With
        Call Reporting.ClusterAnalysis.InvertMatrix(Options,
                                 Weights,
                                 ParamMatrixB,
                                 XMatrix,
                                 SecondaryMatrix,
                                 CoefficientMatrix,
                                 MatrixA,
                                 MatrixC)

        ' BuildLabels reports failure through FormattedLabel, just as the stage 1 helpers do.
        Call BuildLabels()

        If Len(FormattedLabel) > 0 Then GoTo Terminate

        Reporting.GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

        ' Two plot-name slots are allocated. Slot 2 is read after the ReportKind 2 pass of
        ' ProcessPairs, and slot 1 after the ReportKind 1 pass.
        wmfData.AllocateWmfNames(2)
        With ReportPanel
            Call Reporting.StyleMapper.AppendLine(.RichTextBox_Notes, Reporting.StringTable.ReadString(835070))
        End With

        If StepIndex <> 0 Then
            Call BuildFirstReport()
        End If

        If BlockCount <> 0 Then
            Call BuildSecondReport()
        End If

        ' With Code 0, the list is written with (77, 9) and RowSpan is forced to 1, so only report
        ' type 1 is produced. Otherwise the list is written with (76, 8), and 1 or 3 gives type 1
        ' while 2 or 3 gives type 11.
        If RowSpan <> 0 Then
            If Options.Code = 0 Then
                Call Reporting.AutoReportModule.WriteSectionList(77, 9, SectionCount, SectionList)
                RowSpan = 1
            Else
                Call Reporting.AutoReportModule.WriteSectionList(76, 8, SectionCount, SectionList)
            End If
            If Abs(RowSpan - 2) = 1 Then
                ReportType = 1
                Call BuildSectionHeader()
            End If
            If RowSpan >= 2 Then
                ReportType = 11
                Call BuildSectionHeader()
            End If
        End If

        If Options.Code = 1 Then
            ' The heat map receives only the first numDimSign entries of dimSign, which were
            ' chosen from objects 141, 142 and 144.
            Call Reporting.ClusterAnalysis.WriteHeatMapReport(numDimSign, dimSign, objs, Options.Index, Labels, ValueMatrix, HeaderInfo, ReportPanel)
        End If

        ' LevelCount tells BuildSummaryReport whether Flag was zero (0) or not (1).
        If ColumnSpan <> 0 Then
            If Options.Flag = 0 Then
                LevelCount = 0
                Call BuildSummaryReport()
            Else
                LevelCount = 1
                Call BuildSummaryReport()
            End If
        End If

        If LevelIndex <> 0 Then
            Call Reporting.AutoReportModule.WriteSectionList(25, 25, SectionCount, SectionList)
            If Abs(LevelIndex - 2) = 1 Then
                ReportType = 2
                Call BuildSectionHeader()
            End If
            If LevelIndex >= 2 Then
                ReportType = 12
                Call BuildSectionHeader()
            End If
        End If

        If CategoryCount <> 0 Then
            Call Reporting.AutoReportModule.WriteSectionList(28, 28, SectionCount, SectionList)
            If Abs(CategoryCount - 2) = 1 Then
                ReportType = 4
                Call BuildSectionHeader()
            End If
            If CategoryCount >= 2 Then
                ReportType = 14
                Call BuildSectionHeader()
            End If
        End If

        If IterationCount <> 0 Then
            ' The pair plots use one row per factor. LabelLineCount is PageCount capped at the
            ' column count, so a PageCount of 4 with 3 columns gives 3.
            ScatterRowCount = Options.Index
            ReportKind = 2
            LabelLineCount = PageCount
            If LabelLineCount > Options.ColumnCount Then
                LabelLineCount = Options.ColumnCount
            End If
            Call ProcessPairs(wmfData)
        End If

        ' A section title is added only when the ReportKind 2 pass produced plots.
        ' HeaderInfo.FirstSectionTitle is set before SyncState is called.
        With wmfData.Wmf(2)
            If .NumPlots > 0 Then
                HeaderInfo.FirstSectionTitle = 1
                sectionTitle = ""
                Select Case Options.Stages
                    Case 0
                        sectionTitle = Reporting.StringTable.ReadString(1287652)
                    Case 1
                        sectionTitle = Reporting.StringTable.ReadString(1287705)
                End Select
                Call Reporting.AutoReportModule.SyncState(.NumPlots, sectionTitle, 52, 72, 12, .WmfName, SectionCount, TitleLabels, Rulers, SectionList, HeaderInfo)
            End If
        End With

        If PlotMode <> 0 Then
            Call Reporting.AutoReportModule.WriteSectionList(33, 33, SectionCount, SectionList)
            If Abs(PlotMode - 2) = 1 Then
                ReportType = 5
                Call BuildSectionHeader()
            End If
            If PlotMode >= 2 Then
                ReportType = 15
                Call BuildSectionHeader()
            End If
        End If

        ' The sorted index matrix has to be built before the type 3 header is written.
        If DefaultLevel <> 0 Then
            Call Reporting.AutoReportModule.WriteSectionList(78, 32, SectionCount, SectionList)
            Call BuildSortedIndexMatrix()
            ReportType = 3
            Call BuildSectionHeader()
        End If

        If ItemCount <> 0 Then
            Call Reporting.AutoReportModule.WriteSectionList(34, 34, SectionCount, SectionList)
            ReportType = 6
            Call BuildSectionHeader()
        End If

        ' BuildReport can run only in stage 0. GroupIndex is already 0 in stage 1.
        If Options.Stages = 0 Then
            If GroupIndex <> 0 Then
                Call BuildReport()
            End If
        End If

        If PanelFlag <> 0 Then
            ' This section is written only when Options.Order does not exceed the global default
            ' row height.
            If Options.Order <= Reporting.GlobalSettings.DefaultRowHeight Then
                Call Reporting.AutoReportModule.WriteSectionList(79, 40, SectionCount, SectionList)
                ReportType = 7
                Call BuildSectionHeader()
            End If
        End If

        If TypeCount <> 0 Then
            ReportKind = 1
            ' This pass uses Options.Order as the row count instead of the factor count used by
            ' the ReportKind 2 pass.
            ScatterRowCount = Options.Order
            LabelLineCount = PageCount
            If LabelLineCount > Options.ColumnCount Then
                LabelLineCount = Options.ColumnCount
            End If
            Call ProcessPairs(wmfData)
        End If

        With wmfData.Wmf(1)
            If .NumPlots > 0 Then
                HeaderInfo.FirstSectionTitle = 1
                sectionTitle2 = ""
                Select Case Options.Stages
                    Case 0
                        sectionTitle2 = Reporting.StringTable.ReadString(1287752)
                    Case 1
                        sectionTitle2 = Reporting.StringTable.ReadString(1287801)
                End Select
                Call Reporting.AutoReportModule.SyncState(.NumPlots, sectionTitle2, 52, 72, 12, .WmfName, SectionCount, TitleLabels, Rulers, SectionList, HeaderInfo)
            End If
        End With

        ' The results are exported and the settings summary is written only after every section
        ' has been produced.
        Call ExportResults()
        ReportPanel.BuildProcSettingsReport(1, HeaderInfo)

' A normal run falls through to this point, and ErrorTrap resumes here, so both paths restore the
' output view and the cursor.
RestorePage:
        Call Reporting.AutoReportModule.RestoreOutputView(True)

        'Show the default cursor.
        Cursor.Current = Cursors.Default

        Exit Sub

' Resume RestorePage clears the error state before the output view is restored.
ErrorTrap:
        Cursor.Current = Cursors.Default
        Call Reporting.SeriesModule.ShowErrorMessage()
        Resume RestorePage

' Every early stop jumps here with its message in FormattedLabel. This path resets the cursor and
' shows the message, but it does not pass through RestorePage.
Terminate:
        Cursor.Current = Cursors.Default
        Call Reporting.SeriesModule.ShowFatalMessage(FormattedLabel)

    End Sub

End Class
End Namespace
