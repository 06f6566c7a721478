' Loads a mixed model analysis, fits it and writes its notes, plots and report sections into a
' panel form. GenerateReport runs a fixed chain: load the model and observations, prepare and run
' the analysis, then build the fitted results, but only when the first pool shows no likelihood
' trouble and the full-model flag is 0. Those results are group matrices, the Hessian and
' gradient, per-term linear tests, least-squares means, term tests and plots. It then builds
' report sections in order until a stop condition, reads back the section list and builds the
' settings report. Every path ends at exit1.
Namespace Reporting
Partial Friend NotInheritable Class ModelLoader
    Friend Sub GenerateReport(ByRef analysisIndex As Integer,
                              ByRef panelObjects() As Reporting2.PanelObjType,
                              ByRef panelForm As ZENDEZO.PanelFrm)
        Dim None As Reporting2.HeType
        Dim model As MixedModelData.ModelState
        Dim panelObjs() As Reporting2.PanelObjType
        Dim modelName As String
        Dim sectionNames() As String
        Dim PanelFrm As ZENDEZO.PanelFrm

        ' Every later call receives these locals rather than the parameters.
        panelObjs = panelObjects
        PanelFrm = panelForm

        AutoReportModule.InitRuler(None.TitleRuler)

        ' Holds 14 rulers (indices 0 to 13), passed to every BuildReportSection call.
        Dim MovePanelObjRuler(13) As Reporting2.RulerType

        PlotBuilder.InitModel(model)

        ReDim model.SectionList(1)

        ' MaxModels of 5 gives Models and TermSets indices 0 to 5, six slots each.
        model.MaxModels = 5
        ReDim model.Models(model.MaxModels)
        ReDim model.TermSets(model.MaxModels)

        ' The wait cursor stays until one of the three exit paths resets it.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0

        'See if this sub reports an error. If it does, we jump to the error handling code at the bottom of this procedure
        On Error GoTo ErrHand

        StringTables2.LoadStringTable(analysisIndex, sectionNames)

        LoadModel(model, modelName, panelObjs)
        ' Each loading step reports failure through model.ErrorMessage. A non-empty message jumps
        ' to exit2, which shows it and then runs the exit1 steps.
        If Len(model.ErrorMessage) > 0 Then GoTo exit2
        CorrelationMatrixBuilder.LoadObservations(model, PanelFrm)
        If Len(model.ErrorMessage) > 0 Then GoTo exit2
        CorrelationMatrixBuilder.PrepareAnalysis(model, PanelFrm)
        If Len(model.ErrorMessage) > 0 Then GoTo exit2

        ' No ErrorMessage check follows these two calls; the next check is the one after
        ' RunAnalysis.
        CorrelationMatrixBuilder.BuildSubjectData(model)
        MixedModelCalculator.ComputeTestStatistic(model)

        CorrelationMatrixBuilder.RunAnalysis(model, PanelFrm)
        If Len(model.ErrorMessage) > 0 Then GoTo exit2
        Dim noteText As String

        ' If either value is non-zero, the fitting steps are skipped and the report sections are
        ' built from what the analysis left in the model.
        If model.Pools(0).LikeTrouble = 0 And model.FullModelFlag = 0 Then
            Dim startIndex As Integer
            startIndex = 0
            CorrelationMatrixBuilder.BuildGroupMatrices(startIndex, model)

            Dim mode As Integer
            startIndex = 0
            mode = 2
            MixedModelCalculator.ComputeHessianAndGradient(startIndex, mode, model, PanelFrm)
            startIndex = 0
            MixedModelCalculator.InitializeModelMatrices(startIndex, model, PanelFrm)


            ' LinTests is cut to the single slot 0 before contrast rows are built.
            ReDim model.LinTests(0)

            MixedModelCalculator.BuildContrastRows(model)

            Dim termIndex As Integer
            ' Terms are 1-based. A term with at least one variable gets a note line, a cancel
            ' poll, its contrast set-up and the model's alpha. It then gets a linear test against
            ' pool 0 using Sigma2 and ResidualDf.
            For termIndex = 1 To model.Model.NumTerms
                If model.Model.Terms(termIndex).NumVars > 0 Then
                    noteText = StringTable.ReadString(1233436) & model.Model.Terms(termIndex).NameCase
                    StyleMapper.AppendLine(PanelFrm.RichTextBox_Notes, noteText)
                    ChartHelpers.PollForCancel()
                    MixedModelBuilder.SetupTermContrast(termIndex, model.Model)

                    model.Model.Terms(termIndex).Test0.Ls.Alpha = model.Alpha

                    MixedModelKernel.ComputeLinearTest(0, model.Model.Terms(termIndex).Test0,
                       model.Pools(0), model.Workspace, model.Sigma2,
                       model.ResidualDf)
                End If
            Next termIndex

            ContrastBuilder.ComputeLsMeans(model, PanelFrm)
            MixedModelBuilder.BuildTermTests(model, PanelFrm)
            PlotBuilder.BuildBoxPlots(panelObjs, model, PanelFrm)
            PlotBuilder.BuildGroupScatterPlot(panelObjs, model, PanelFrm)
            Dim plotTerm As Integer
            For plotTerm = 1 To model.Model.NumTerms
                ' A term gets a scatter plot only if it has one variable and the df entry its
                ' df(1) points at has exactly one class variable.
                If model.Model.Terms(plotTerm).NumVars = 1 Then
                    Dim dfIndex As Integer
                    dfIndex = model.Model.Terms(plotTerm).df(1)
                    If model.Model.df(dfIndex).V.NumClassVars = 1 Then
                        PlotBuilder.BuildTermScatterPlot(plotTerm, panelObjs, model, PanelFrm)
                    End If
                End If
            Next plotTerm
        End If

        Dim modelIndex As Integer

        Dim stepText As String
        ' Section -3 is built once, before the document state is reset and the numbered sections
        ' begin.
        ReportBuilder2.BuildReportSection(-3, model, None, MovePanelObjRuler, sectionNames, PanelFrm)

        Call AutoReportModule.ResetDocumentState(None)

        ' Builds at most 61 sections, 0 to 60. With FullModelFlag 1, sections 0 to 5 are built,
        ' then -5, and the loop stops. With a first-pool likelihood of -10^20, the loop stops
        ' after section 4 and -6.
        For modelIndex = 0 To 60
            stepText = StringTable.ReadString(1233465) & CStr(modelIndex)

            StyleMapper.AppendLine(PanelFrm.RichTextBox_Notes, stepText)

            ReportBuilder2.BuildReportSection(modelIndex, model, None, MovePanelObjRuler, sectionNames, PanelFrm)

            If model.FullModelFlag = 1 And modelIndex >= 5 Then
                ReportBuilder2.BuildReportSection(-5, model, None, MovePanelObjRuler, sectionNames, PanelFrm)
                Exit For

            ElseIf model.Pools(0).Likelihood = -10 ^ 20 And modelIndex >= 4 Then
                ReportBuilder2.BuildReportSection(-6, model, None, MovePanelObjRuler, sectionNames, PanelFrm)
                Exit For
            End If
        Next modelIndex
        Call AutoReportModule.ReadSectionList(0, model.SectionCount, model.SectionList, sectionNames)

        PanelFrm.BuildProcSettingsReport(1, None)

' Reached on normal completion, by Resume from ErrHand and by GoTo from exit2, so this cleanup
' runs on every path.
exit1:
        Call AutoReportModule.RestoreOutputView(True)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        model.SubjectFile.Close()
        PathHelper.Release(model.TempFile)
        Exit Sub

' Shows a general error message; Resume exit1 clears the error and continues at cleanup.
ErrHand:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        Resume exit1
' Shows the model's own error text as a fatal message before the same cleanup.
exit2:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Call SeriesModule.ShowFatalMessage(model.ErrorMessage)
        GoTo exit1
    End Sub

End Class
End Namespace
