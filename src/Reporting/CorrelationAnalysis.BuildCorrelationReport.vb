Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalysis

    ''' <summary>
    ''' Runs the correlation procedure (431) from its panel (layout ReportLayout.BuildReportLayout):
    ''' the variables of slot 1 with the control variables of slot 2, their Pearson and rank
    ''' correlations (partial when controls are given), the matrices ticked in slots 52-59 under
    ''' slot 51 (kinds 1-8 of WriteCorrelationMatrix), the combined table of the rows ticked in
    ''' slots 66-75 under slot 64 (codes 1-10 of WriteCorrelationTable, the two p-value rows
    ''' included), and a heat map with its cluster tables for each kind ticked in slots 41, 42, 44
    ''' (Pearson) and 85, 86, 87 (rank). A failed setup shows _reportTitle and ends the run.
    ''' </summary>
    Friend Sub BuildCorrelationReport(ByRef procId As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
        Dim texts() As String = Nothing
        Dim corrMat As RegressionUtilities.CorrMatType
        Dim xFactors() As Factors.FactorType = Nothing
        Dim parFactors() As Factors.FactorType = Nothing
        Dim kinds() As Integer
        Dim numKinds, slot, i As Integer
        Dim chartType As Integer
        Dim sectionIndex As Integer
        Dim heatMapChecks() As Integer = {0, 41, 42, 44, 85, 86, 87}

        _panelObjects = panelObjects
        _panelForm = panelForm
        _reportTitle = ""

        AutoReportModule.InitRuler(_reportSink.TitleRuler)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0

        ' From here on any runtime error shows the message and resumes at Finish.
        On Error GoTo ErrorTrap

        StringTables2.LoadStringTable(procId, texts)

        ' Analysed variables first, then the control variables, as Collab and the partial
        ' correlation steps expect them.
        ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, corrMat.NumXVars, xFactors)
        ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, corrMat.NumParVars, parFactors)
        If corrMat.NumXVars < 1 Then
            _reportTitle = StringTable.ReadString(835158)
            GoTo Terminate
        End If
        ListSamples.LoadDefaultSizes(corrMat.VariableNames, corrMat.ValueLabels)
        corrMat.NumVars = corrMat.NumXVars + corrMat.NumParVars
        ReDim corrMat.Vt(corrMat.NumVars), corrMat.Vars(corrMat.NumVars), corrMat.Collab(corrMat.NumVars)
        ReDim corrMat.ParVars(corrMat.NumParVars)
        corrMat.MaxColumnUsed = 0
        For i = 1 To corrMat.NumVars
            If i <= corrMat.NumXVars Then
                corrMat.Vt(i) = xFactors(i).Var
                corrMat.Collab(i) = ProcDataHelpers.GetVarDisplayName(xFactors(i), corrMat.VariableNames, 0)
            Else
                corrMat.Vt(i) = parFactors(i - corrMat.NumXVars).Var
                corrMat.Collab(i) = ProcDataHelpers.GetVarDisplayName(parFactors(i - corrMat.NumXVars), corrMat.VariableNames, 0)
                corrMat.ParVars(i - corrMat.NumXVars) = corrMat.Vt(i).VarNo
            End If
            corrMat.Vars(i) = corrMat.Vt(i).VarNo
            If corrMat.MaxColumnUsed < corrMat.Vars(i) Then corrMat.MaxColumnUsed = corrMat.Vars(i)
        Next i

        ' The packed lower triangle, sized as ClusterAnalysis.WriteHeatMapReport sizes it.
        MatrixPrintHelpers.MapTriangularIndex(corrMat.NumVars, corrMat.NumVars, corrMat.MaxRIndex, corrMat.MaxCIndex)
        corrMat.MaxCIndex = 32001
        corrMat.RowStart = 1
        corrMat.RowStop = ProcDataHelpers.GetNonEmptyRowCount()
        corrMat.NumRows = corrMat.RowStop
        ' Rows between progress notes; 1000 is the interval most row loops of the program use.
        corrMat.ModVal = 1000

        ' Slot 4 is the one list of its own group after the variables, and the missing-value
        ' deletion the only data setting the steps branch on. Slot 8 sits under the heading text
        ' that PanelTableReport prints before its Cronbach's alpha (string table 49, entry 11).
        corrMat.MissValDeletion = CInt(_panelObjects(4).V(0))
        corrMat.CronbachsFlag = CInt(_panelObjects(8).V(0))
        ' Table layout slots read as CrosstabBuilder and ReportBuilder3 read the same controls:
        ' the justification is stored one higher, and slot 35 decides the two header rows.
        corrMat.ColumnJustifyType = CInt(_panelObjects(33).V(0) + 1)
        corrMat.ColumnWidthType = CType(CInt(_panelObjects(34).V(0)), MatrixPrintHelpers.OutputTarget)
        corrMat.CustomColumnWidthString = CStr(_panelObjects(39).V(0))
        corrMat.SplitColumnHeadings = CInt(_panelObjects(35).V(0))

        AutoReportModule.ResetDocumentState(_reportSink)

        ' Storage of the matrices in the data window (slots 110 and 111).
        RunCorrelationProcedure(corrMat)
        If Len(_reportTitle) > 0 Then GoTo Terminate

        ComputePearsonCorrelations(corrMat)
        ChartHelpers.PollForCancel()
        ComputeCorrelations(corrMat)
        ChartHelpers.PollForCancel()

        ' The two groups of check boxes carry the same labels in the same order (52-58 and 66-72),
        ' and 59 and 75 share one: the observation counts, kind 8 of a matrix and code 10 of the
        ' table. 73 and 74 are the table's two p-value rows.
        If _panelObjects(51).V(0) <> 0 Then
            For slot = 52 To 59
                If _panelObjects(slot).V(0) <> 0 Then WriteCorrelationMatrix(slot - 51, corrMat)
            Next slot
        End If

        If _panelObjects(64).V(0) <> 0 Then
            ReDim kinds(10)
            numKinds = 0
            For slot = 66 To 75
                If _panelObjects(slot).V(0) <> 0 Then
                    numKinds += 1
                    kinds(numKinds) = slot - 65
                End If
            Next slot
            If numKinds > 0 Then WriteCorrelationTable(numKinds, kinds, corrMat)
        End If

        ' Kinds 1-3 are the Pearson correlations, their magnitudes and squares; 4-6 the same for
        ' the rank correlations.
        For chartType = 1 To 6
            If _panelObjects(heatMapChecks(chartType)).V(0) <> 0 Then
                Dim panel() As Reporting2.PanelObjType = Nothing
                MapPanelObjects(chartType, _panelObjects, panel)
                WriteHeatMap(chartType, panel, corrMat, New String(43) {}, _reportSink, _panelForm)
            End If
        Next chartType

        ChartHelpers.PollForCancel()
        AutoReportModule.ReadSectionList(sectionIndex, corrMat.SectionCount, corrMat.SectionList, texts)
        _panelForm.BuildProcSettingsReport(1, _reportSink)
Finish:
        GlobalSettings.UpdateRetryCount = 0
        AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
ErrorTrap:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume Finish
Terminate:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowFatalMessage(_reportTitle)
    End Sub

    ''' <summary>
    ''' One heat map of a correlation matrix with its cluster, linkage and distance tables: the
    ''' panel is the dendrogram panel as MapPanelObjects lays it out, corrType picks CorrP (1-3)
    ''' or CorrS (4-6) in LoadDendrogramSettings, and DendrogramHelpers.PopulateDendrogramParameters
    ''' clusters and draws. The matrix is symmetric, so only the row dendrogram's tables are written.
    ''' </summary>
    Friend Shared Sub WriteHeatMap(ByVal corrType As Integer, ByRef panel() As Reporting2.PanelObjType, ByRef corrMat As RegressionUtilities.CorrMatType, ByRef titles() As String, ByRef report As Reporting2.HeType, ByRef panelForm As ZENDEZO.PanelFrm)
        Dim dendro() As AnalysisModels.DblDendro1Type = Nothing
        Dim clusters(0) As AnalysisModels.ClusterData
        AxisScaling2.InitPercentileArrays(2, dendro)
        ReDim dendro(0).Ruler(10)
        LoadDendrogramSettings(corrType, panel, corrMat, dendro, clusters, report, panelForm)
        DendrogramHelpers.PopulateDendrogramParameters(panel, dendro, clusters, panelForm)
        ChartHelpers.PollForCancel()

        If dendro(0).NumHeatMaps > 0 Then
            AutoReportModule.WriteSectionList(20, 20, dendro(1).SectionCount, dendro(1).SectionList)
            report.FirstSectionTitle = 1
            AutoReportModule.SyncState(dendro(0).NumHeatMaps, StringTable.ReadString(700783), 1, 1, 1, dendro(1).WmfName, dendro(1).SectionCount, titles, dendro(1).Ruler, dendro(1).SectionList, report)
        End If
        If dendro(1).ShowClusters = 1 Then WriteDendrogram(2, 0, titles, dendro(1), report)
        If dendro(1).ShowLinkages = 1 Then WriteDendrogram(3, 0, titles, dendro(1), report)
        If dendro(1).ShowDistances = 1 Then WriteDendrogram(4, 0, titles, dendro(1), report)
    End Sub

End Class
End Namespace
