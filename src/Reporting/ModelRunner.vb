' Runs the same load, fit, test and report pipeline as AnalysisRunner, but keeps all working state
' in locals. The model first comes from ModelConfigLoader, using configText between its two calls,
' and the correlation and calculator steps then follow in the same order. Only box plots are drawn
' after the term tests. The numbered report loop has the same early-stop rules, and DoneLbl does
' the same cleanup for the normal and error paths.
Option Strict Off
Option Explicit On

Namespace Reporting
    Friend NotInheritable Class ModelRunner

        ''' <summary>
        ''' Every working variable is local, so each call starts with freshly declared values rather
        ''' than values left over from an earlier run.
        ''' </summary>
        Friend Sub RunModelFit(ByRef procNumber As Integer, ByRef inputObjects() As Reporting2.PanelObjType, ByRef inputPanel As ZENDEZO.PanelFrm)
            Dim header As Reporting2.HeType
            Dim state As MixedModelData.ModelState
            Dim procStrings() As String
            Dim configText As String
            Dim panelForm As ZENDEZO.PanelFrm
            ' Arrays are reference types, so panels refers to the caller's array rather than a
            ' copy of it.
            Dim panels As Reporting2.PanelObjType() = inputObjects
            panelForm = inputPanel
            AutoReportModule.InitRuler(header.TitleRuler)
            ' rulers has indices 0 to 13, the same size AnalysisRunner uses.
            Dim rulers(13) As Reporting2.RulerType
            PlotBuilder.InitModel(state)
            ReDim state.SectionList(1)
            state.NumSections = 5
            ReDim state.Models(state.NumSections)
            ReDim state.Sol(state.NumSections)

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            On Error GoTo ErrorFree
            StringTables2.LoadStringTable(procNumber, procStrings)

            ' configText is passed to LoadModelConfig and then to LoadModelData. A non-empty
            ' StatusString after either call aborts the run.
            ModelConfigLoader.LoadModelConfig(state, configText, panels)
            If Len(state.StatusString) > 0 Then GoTo SimpleMlErr
            ModelConfigLoader.LoadModelData(state, configText, panelForm)
            If Len(state.StatusString) > 0 Then GoTo SimpleMlErr
            CorrelationMatrixBuilder.PrepareAnalysis(state, panelForm)
            If Len(state.StatusString) > 0 Then GoTo SimpleMlErr
            ' BuildSubjectData and ComputeTestStatistic have no StatusString check, and
            ' RunAnalysis is checked after it returns.
            CorrelationMatrixBuilder.BuildSubjectData(state)
            MixedModelCalculator.ComputeTestStatistic(state)
            CorrelationMatrixBuilder.RunAnalysis(state, panelForm)
            If Len(state.StatusString) > 0 Then GoTo SimpleMlErr
            Dim termIndex As Integer
            Dim noteText, stepText As String
            Dim reportStep As Integer
            ' Term tests run only when LikeTrouble is 0 and NumIters is 0. Both parts are
            ' evaluated, because And does not short-circuit.
            If state.Likelihood(0).LikeTrouble = 0 And state.NumIters = 0 Then
                CorrelationMatrixBuilder.BuildGroupMatrices(0, state)
                MixedModelCalculator.ComputeHessianAndGradient(0, 2, state, panelForm)
                MixedModelCalculator.InitializeModelMatrices(0, state, panelForm)
                ReDim state.LinTests(0)
                MixedModelCalculator.BuildContrastRows(state)
                ' Terms with NumVars 0 are skipped. For each other term, a note is logged and a
                ' cancel poll runs before Alpha is set and the linear test is computed.
                For termIndex = 1 To state.FullModel.NumTerms
                    If state.FullModel.Terms(termIndex).NumVars > 0 Then
                        noteText = StringTable.ReadString(1233436) & state.FullModel.Terms(termIndex).NameCase
                        With panelForm
                            StyleMapper.AppendLine(.RichTextBox_Notes, noteText)
                        End With
                        ChartHelpers.PollForCancel()
                        MixedModelBuilder.SetupTermContrast(termIndex, state.FullModel)
                        state.FullModel.Terms(termIndex).Test0.Ls.Alpha = state.Alpha
                        MixedModelKernel.ComputeLinearTest(0, state.FullModel.Terms(termIndex).Test0, state.Likelihood(0), state.PoolInfo, state.Tolerance, state.MaxIterations)
                    End If
                Next termIndex
                ContrastBuilder.ComputeLsMeans(state, panelForm)
                MixedModelBuilder.BuildTermTests(state, panelForm)
                ' No group or per-term scatter plots are built here, only box plots.
                PlotBuilder.BuildBoxPlots(panels, state, panelForm)
            End If

            ' Section -3 comes before the document state reset, which comes before the numbered
            ' steps.
            ReportBuilder2.BuildReportSection(-3, state, header, rulers, procStrings, panelForm)
            AutoReportModule.ResetDocumentState(header)
            For reportStep = 0 To 60
                stepText = StringTable.ReadString(1233465) & reportStep
                With panelForm
                    StyleMapper.AppendLine(.RichTextBox_Notes, stepText)
                End With
                ReportBuilder2.BuildReportSection(reportStep, state, header, rulers, procStrings, panelForm)
                ' NumIters = 1 stops the loop after step 5 with section -5. A likelihood of
                ' -1.0E+20 stops it after step 4 with section -6.
                If state.NumIters = 1 And reportStep >= 5 Then
                    ReportBuilder2.BuildReportSection(-5, state, header, rulers, procStrings, panelForm)
                    Exit For
                End If
                If state.Likelihood(0).Likelihood = -1.0E+20 And reportStep >= 4 Then
                    ReportBuilder2.BuildReportSection(-6, state, header, rulers, procStrings, panelForm)
                    Exit For
                End If
            Next reportStep

            AutoReportModule.ReadSectionList(0, state.SectionCount, state.SectionList, procStrings)
            panelForm.BuildProcSettingsReport(1, header)
' Normal completion, ErrorFree and SimpleMlErr all end here.
DoneLbl:
            AutoReportModule.RestoreOutputView(True)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            state.SubjectFile.Close()
            PathHelper.CloseFile(state.FileNumber)

            Exit Sub

' Resume DoneLbl clears the error so that cleanup runs normally.
ErrorFree:
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume DoneLbl
' StatusString is shown as the message, and cleanup then follows through GoTo, since no error is
' active.
SimpleMlErr:
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            SeriesModule.ShowFatalMessage(state.StatusString)
            GoTo DoneLbl
        End Sub
    End Class
End Namespace
