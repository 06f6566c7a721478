' Runs one mixed linear model analysis from start to finish and writes its report into a panel
' form. RunAnalysis fills a shared ModelState by calling builders and calculators in a fixed
' order. After each stage that can fail, it checks ErrorMessage, and every path ends at one
' cleanup block. Term tests, least-squares means and plots run only when the first pool has no
' likelihood trouble and no stop was requested. Report sections are then built in a numbered loop
' until a stop condition ends it.
Namespace Reporting
Partial Friend NotInheritable Class LinearModelReport
    Friend Sub RunAnalysis(ByRef procIndex As Integer, ByRef panelObjs() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)

        Dim report As Reporting2.HeType

        Dim state As MixedModelData.ModelState
        Dim objs() As Reporting2.PanelObjType
        Dim sectionNames() As String
        Dim stepText As String
        Dim text As String
        Dim frm As ZENDEZO.PanelFrm

        objs = panelObjs
        frm = panelForm

        AutoReportModule.InitRuler(report.TitleRuler)

        Dim rulers(13) As Reporting2.RulerType

        PlotBuilder.InitModel(state)

        ReDim state.SectionList(1)

        state.MaxModels = 5
        ' ReDim takes an upper bound, so MaxModels = 5 gives model and term slots 0 through 5.
        ReDim state.Models(state.MaxModels)
        ReDim state.ModelTerms(state.MaxModels)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        GlobalSettings.UpdateErrorCode = 0

        ' From here on, any runtime error jumps to L1, which shows a message and resumes at the
        ' shared cleanup in L0.
        On Error GoTo L1

        StringTables2.LoadStringTable(procIndex, sectionNames)

        PopulateModel(state, text, objs)
        ' Stages report failure through a non-empty ErrorMessage, not exceptions, and such a
        ' message skips every remaining stage via L2.
        If Len(state.ErrorMessage) > 0 Then GoTo L2

        CorrelationMatrixBuilder.LoadObservations(state, frm)
        If Len(state.ErrorMessage) > 0 Then GoTo L2

        CorrelationMatrixBuilder.PrepareAnalysis(state, frm)
        If Len(state.ErrorMessage) > 0 Then GoTo L2

        CorrelationMatrixBuilder.BuildSubjectData(state)

        MixedModelCalculator.ComputeTestStatistic(state)

        CorrelationMatrixBuilder.RunAnalysis(state, frm)
        If Len(state.ErrorMessage) > 0 Then GoTo L2

        ' If pool 0 reports likelihood trouble or StopFlag is set, tests and plots are skipped and
        ' only the summary section -3 and the section loop run.
        If state.Pools(0).LikeTrouble = 0 And state.StopFlag = 0 Then
            Dim p As Integer
            p = 0
            CorrelationMatrixBuilder.BuildGroupMatrices(p, state)


            p = 0
            Dim q As Integer
            q = 2
            MixedModelCalculator.ComputeHessianAndGradient(p, q, state, frm)

            q = 0
            MixedModelCalculator.InitializeModelMatrices(q, state, frm)

            ReDim state.LinTests(0)


            MixedModelCalculator.BuildContrastRows(state)


            ' Only terms with at least one variable get a contrast and a linear test; each one
            ' logs its name and polls for cancel first.
            For q = 1 To state.Model.NumTerms
                If state.Model.Terms(q).NumVars > 0 Then
                    text = StringTable.ReadString(1233436) + state.Model.Terms(q).NameCase

                    StyleMapper.AppendLine(frm.RichTextBox_Notes, text)


                    ChartHelpers.PollForCancel()

                    MixedModelBuilder.SetupTermContrast(q, state.Model)

                    ' Each term's test uses the model-wide alpha.
                    state.Model.Terms(q).Test0.Ls.Alpha = state.Alpha

                    p = 0
                    MixedModelKernel.ComputeLinearTest(p, state.Model.Terms(q).Test0, state.Pools(0), state.Workspace, state.ZeroValue, state.MaxIterations)
                End If
            Next q


            ContrastBuilder.ComputeLsMeans(state, frm)


            MixedModelBuilder.BuildTermTests(state, frm)

            PlotBuilder.BuildBoxPlots(objs, state, frm)
            PlotBuilder.BuildGroupScatterPlot(objs, state, frm)

            For q = 1 To state.Model.NumTerms


                'looks for terms with 1 var.
                If state.Model.Terms(q).NumVars = 1 Then
                    ' df(1) of a single-variable term indexes the model's df array, whose
                    ' class-variable count decides whether a term scatter plot is drawn.
                    Dim varIndex As Integer = state.Model.Terms(q).df(1)
                    If state.Model.df(varIndex).V.NumClassVars = 1 Then

                        PlotBuilder.BuildTermScatterPlot(q, objs, state, frm)


                    End If
                End If
            Next q
        End If

        ReportBuilder2.BuildReportSection(-3, state, report, rulers, sectionNames, frm)
        AutoReportModule.ResetDocumentState(report)


        'now, we look for another model.
        Dim k As Integer
        ' Builds at most 61 sections, 0 to 60. The checks come after building section k, so it is
        ' always kept. StopFlag = 1 ends the loop from k = 5 with section -5. A pool 0 likelihood
        ' of exactly -1.0E+20 ends it from k = 4 with section -6.
        For k = 0 To 60


            stepText = StringTable.ReadString(1233465) + CStr(k)
            StyleMapper.AppendLine(frm.RichTextBox_Notes, stepText)

            ReportBuilder2.BuildReportSection(k, state, report, rulers, sectionNames, frm)


            If state.StopFlag = 1 And k >= 5 Then
                ReportBuilder2.BuildReportSection(-5, state, report, rulers, sectionNames, frm)
                Exit For
            End If


            If state.Pools(0).Likelihood = -1.0E+20 And k >= 4 Then
                ReportBuilder2.BuildReportSection(-6, state, report, rulers, sectionNames, frm)
                Exit For
            End If
        Next k

        AutoReportModule.ReadSectionList(0, state.SectionCount, state.SectionList, sectionNames)
        frm.BuildProcSettingsReport(1, report)

' Reached on success, after L2, and through Resume from L1, so the cursor is reset, the subject
' file closed and the metafile removed on every path.
L0:
        AutoReportModule.RestoreOutputView(True)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        state.SubjectFile.Close()

        PathHelper.CleanupFile(state.MetaFileName)
        Exit Sub


L1:     '   trap error here
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        SeriesModule.ShowErrorMessage()
        Resume L0

L2:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


        ' Shows the stage's error as fatal, then joins the common cleanup.
        SeriesModule.ShowFatalMessage(state.ErrorMessage)
        GoTo L0

    End Sub

End Class
End Namespace
