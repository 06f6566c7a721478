
Namespace ZENDEZO
Partial Public NotInheritable Class MichaelisMenten

    ''' <summary>
    ''' The procedure window's entry (id 306). Reads the panel through LoadFitSettings, loads the
    ''' observations into the groups through FitRoutines.BuildGroupData (which reads the Vt, X, Y,
    ''' F and G variables LoadFitSettings sets), fits each group and writes the report sections
    ''' the panel asks for. Errors in FormError end at L3 with the message, runtime errors at L2.
    ''' </summary>
    Friend Sub BuildPlotReport(ByRef procId As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByRef panelForm As PanelFrm)
        Dim vExpVal() As Object
        Dim retCode As Integer
        Dim msg As String = ""
        Dim part As Integer
        Dim grp As Integer

        _plotObjects = panelObjects
        _panel = panelForm
        AutoReportModule.InitRuler(_header.TitleRuler)
        ReDim _rulers(10)
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        On Error GoTo L2
        ' The same message list as the curve-fit siblings: a data error number indexes it.
        StringTables2.LoadStringTable(procId, _headers)

        ' Precision and parameter bound as the curve-fit siblings' defaults set them.
        _fit.PrecDbl = 1.192093E-07
        _fit.MaxBetas = 99
        LoadFitSettings(_fit, _plotObjects)
        If Len(_fit.FormError) > 0 Then GoTo L3
        BuildResultsDisplay()
        If Len(_fit.FormError) > 0 Then GoTo L3

        _fit.NumObs = ProcDataHelpers.GetNonEmptyRowCount()
        ReDim vExpVal(Math.Max(Math.Max(_fit.XVar, _fit.YVar), Math.Max(_fit.FVar, _fit.GVar)))
        FitRoutines.BuildGroupData(procId, _fit, _groups, vExpVal, retCode)
        If retCode > 0 Then
            _fit.FormError = _headers(retCode)
            GoTo L3
        End If

        ' Group 0 holds the pooled rows when BuildGroupData filled it.
        For _groupIndex = If(_fit.ShowFTest <> 0 Or _fit.NGrps > 1, 0, 1) To _fit.NGrps
            InitializeGroupModel(_fit, _groups(_groupIndex))
            If Len(_fit.FPT.FormError) > 0 Then _fit.FormError = _fit.FPT.FormError : GoTo L3
            CurveModels.FitParameters(_fit, _groups(_groupIndex), _panel)
            If Len(_groups(_groupIndex).FormError) > 0 Then _fit.FormError = _groups(_groupIndex).FormError : GoTo L3
            EstimateKmAndVmax(_fit, _groups(_groupIndex), _panel)
            If _fit.BT.Active = 1 Then CurveModels.RunBootstrap(_fit, _groups(_groupIndex), _panel)
        Next

        For _groupIndex = 1 To _fit.NGrps
            If _fit.ShowIterSum <> 0 Then part = 1 : WriteReportSection(part, _groupIndex, _fit, _groups, _header, _rulers)
            If _fit.ShowIters <> 0 Then part = 7 : WriteReportSection(part, _groupIndex, _fit, _groups, _header, _rulers)
            If _fit.ShowRS <> 0 Then part = 3 : WriteReportSection(part, _groupIndex, _fit, _groups, _header, _rulers)
            If _fit.ShowAOV <> 0 Then part = 4 : WriteReportSection(part, _groupIndex, _fit, _groups, _header, _rulers)
            If _fit.ShowCorrs <> 0 Then part = 5 : WriteReportSection(part, _groupIndex, _fit, _groups, _header, _rulers)
            If _fit.ShowResid <> 0 Then part = 6 : WriteReportSection(part, _groupIndex, _fit, _groups, _header, _rulers)
            If _fit.ShowPV <> 0 Then part = 10 : WriteReportSection(part, _groupIndex, _fit, _groups, _header, _rulers)
            If _fit.BT.Active = 1 Then
                part = 13
                WriteReportSection(part, _groupIndex, _fit, _groups, _header, _rulers)
                BuildPlotLabels()
            End If
            WriteGroupResults(_groupIndex)
        Next
        ' WriteReportSection sets its group index itself for this all-groups table.
        If _fit.ShowFTest <> 0 Then part = 11 : grp = 0 : WriteReportSection(part, grp, _fit, _groups, _header, _rulers)

        ProcDataHelpers.WriteReportHeader(_panel, _header, "")
        _panel.BuildProcSettingsReport(1, _header)

L0:
        AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub

L2:
        Cursor.Current = Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume L0

L3:
        Cursor.Current = Cursors.Default
        msg = _fit.FormError
        If Len(msg) > 0 Then SeriesModule.ShowFatalMessage(msg)
        GoTo L0
    End Sub

End Class
End Namespace
