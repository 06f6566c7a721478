Namespace Reporting
Partial Friend NotInheritable Class FitReportWriter

    ''' <summary>
    ''' The procedure window's entry (id 538). Reads the panel through LoadFitSettings, loads the
    ''' observations into the groups through FitRoutines.BuildGroupData (which reads the Vt, X, Y,
    ''' F and G variables LoadFitSettings sets), fits each group, then writes the bootstrap
    ''' sections and stores the predictions. Errors in FormError end at L3 with the message,
    ''' runtime errors at L2.
    ''' </summary>
    Friend Sub BuildPlotReport(ByRef procId As Integer, ByRef panelObjs() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
        Dim vExpVal() As Object
        Dim retCode As Integer

        _panelObjects = panelObjs
        _panelForm = panelForm
        AutoReportModule.InitRuler(_headerFormat.TitleRuler)
        ReDim _rulers(10)
        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        On Error GoTo L2

        ' Precision and parameter bound as the curve-fit siblings' defaults set them.
        _fitSettings.PrecDbl = 1.192093E-07
        _fitSettings.MaxBetas = 99
        LoadFitSettings(_fitSettings, _panelObjects)
        If Len(_fitSettings.FormError) > 0 Then GoTo L3
        ConfigureOutput()
        If Len(_fitSettings.FormError) > 0 Then GoTo L3

        _fitSettings.NumObs = ProcDataHelpers.GetNonEmptyRowCount()
        ReDim vExpVal(Math.Max(Math.Max(_fitSettings.XVar, _fitSettings.YVar), Math.Max(_fitSettings.FVar, _fitSettings.GVar)))
        FitRoutines.BuildGroupData(procId, _fitSettings, _groups, vExpVal, retCode)
        ' The data error numbers read the same rows as the curve-fit siblings' message list.
        Select Case retCode
            Case 49
                _fitSettings.FormError = StringTable.ReadString(836596)
            Case 50
                _fitSettings.FormError = StringTable.ReadString(836655)
            Case 51
                _fitSettings.FormError = StringTable.ReadString(836714)
        End Select
        If retCode > 0 Then GoTo L3

        For _groupIndex = 1 To _fitSettings.NGrps
            InitModelParameters(_fitSettings, _groups(_groupIndex))
            If Len(_fitSettings.FormError) = 0 Then _fitSettings.FormError = _fitSettings.FPT.FormError
            If Len(_fitSettings.FormError) > 0 Then GoTo L3
            CurveModels.FitParameters(_fitSettings, _groups(_groupIndex), _panelForm)
            If Len(_groups(_groupIndex).FormError) > 0 Then _fitSettings.FormError = _groups(_groupIndex).FormError : GoTo L3
            If _fitSettings.BT.Active = 1 Then
                CurveModels.RunBootstrap(_fitSettings, _groups(_groupIndex), _panelForm)
                WriteGroupSection(13, _groupIndex, _fitSettings, _groups, _rulers, _headerFormat)
                BuildSeriesLabels()
            End If
            PlotPredictions(_groupIndex)
        Next

        WriteFitHeader()
        AutoReportModule.ApplyKeepTogetherLayout(_headerFormat, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        ProcDataHelpers.WriteReportHeader(_panelForm, _headerFormat, "")
        _panelForm.BuildProcSettingsReport(1, _headerFormat)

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
        If Len(_fitSettings.FormError) > 0 Then SeriesModule.ShowFatalMessage(_fitSettings.FormError)
        GoTo L0
    End Sub

End Class
End Namespace
