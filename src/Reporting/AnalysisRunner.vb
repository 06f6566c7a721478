' Runs one analysis procedure from start to finish on a panel form. It loads the model and
' observations, fits the model, computes a test for each term, least-squares means and plots, and
' then writes the report one section at a time. Every stage reads and writes the ModelState kept
' in the State field. After each loading or fitting stage, a non-empty StatusString sends control
' to SimpleMlErr. The normal path and both error paths end at DoneLbl, which restores the output
' view and cursor and closes the subject file and the file number.
Option Strict Off
Option Explicit On

Namespace Reporting
    Friend NotInheritable Class AnalysisRunner
        Private StatusText As String
        Private NoteText As String
        Private Values() As Object
        Private State As MixedModelData.ModelState
        Private WorkText As String
        Private ItemIndex As Integer
        Private TermIndex As Integer
        Private ReportStep As Integer
        Private VarIndex As Integer
        Private GroupIndex As Integer
        Private LevelIndex As Integer
        Private RowIndex As Integer
        Private Work() As Double
        Private Header As Reporting2.HeType
        Private PlotSymbols As Reporting2.ScatPlotInType
        Private ProcStrings() As String
        Private Rulers() As Reporting2.RulerType
        Private Captions(3) As String
        Private PanelObjects() As Reporting2.PanelObjType
        Private Panel As ZENDEZO.PanelFrm

        ''' <summary>
        ''' The inputs are copied into fields so that every helper call below receives the same
        ''' object array and form.
        ''' </summary>
        Friend Sub RunAnalysis(ByRef procNumber As Integer, ByRef inputObjects() As Reporting2.PanelObjType, ByRef inputPanel As ZENDEZO.PanelFrm)
            PanelObjects = inputObjects
            Panel = inputPanel
            AutoReportModule.InitRuler(Header.TitleRuler)
            PlotRenderer.InitializeSymbols(PlotSymbols)
            ' Rulers gets indices 0 to 13 (fourteen entries) and is passed to every
            ' BuildReportSection call.
            ReDim Rulers(13)
            PlotBuilder.InitModel(State)
            ReDim State.SectionList(1)
            ' NumSections is set before the two ReDims, so Models and Sol each get indices 0 to 5.
            State.NumSections = 5
            ReDim State.Models(State.NumSections)
            ReDim State.Sol(State.NumSections)

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ' From here on, any runtime error jumps to ErrorFree. Errors in the setup lines above
            ' are not caught by this handler.
            On Error GoTo ErrorFree
            StringTables2.LoadStringTable(procNumber, ProcStrings)

            ReportStep = 0
            ModelEstimator.LoadModelFromPanel(State, PanelObjects)
            ' The loaders report problems through StatusString rather than raising errors, so it
            ' is checked after each one. BuildSubjectData and ComputeTestStatistic are not
            ' followed by a check.
            If Len(State.StatusString) > 0 Then GoTo SimpleMlErr
            CorrelationMatrixBuilder.LoadObservations(State, Panel)
            If Len(State.StatusString) > 0 Then GoTo SimpleMlErr
            CorrelationMatrixBuilder.PrepareAnalysis(State, Panel)
            If Len(State.StatusString) > 0 Then GoTo SimpleMlErr
            CorrelationMatrixBuilder.BuildSubjectData(State)
            MixedModelCalculator.ComputeTestStatistic(State)
            CorrelationMatrixBuilder.RunAnalysis(State, Panel)
            If Len(State.StatusString) > 0 Then GoTo SimpleMlErr
            ' VB's And does not short-circuit, so both parts are evaluated. Tests, means and plots
            ' are built only when LikeTrouble is 0 and NumIters is 0.
            If State.Likelihood(0).LikeTrouble = 0 And State.NumIters = 0 Then
                CorrelationMatrixBuilder.BuildGroupMatrices(0, State)
                MixedModelCalculator.ComputeHessianAndGradient(0, 2, State, Panel)
                MixedModelCalculator.InitializeModelMatrices(0, State, Panel)
                ' LinTests is reset to a single element (index 0) before BuildContrastRows runs.
                ReDim State.LinTests(0)
                MixedModelCalculator.BuildContrastRows(State)
                ' Terms are indexed from 1, and terms with NumVars 0 are skipped. Each remaining
                ' term gets a note line and a cancel poll before its test runs.
                For TermIndex = 1 To State.FullModel.NumTerms
                    If State.FullModel.Terms(TermIndex).NumVars > 0 Then
                        NoteText = StringTable.ReadString(1233436) & State.FullModel.Terms(TermIndex).NameCase
                        With Panel
                            StyleMapper.AppendLine(.RichTextBox_Notes, NoteText)
                        End With
                        ChartHelpers.PollForCancel()
                        MixedModelBuilder.SetupTermContrast(TermIndex, State.FullModel)
                        ' The run's Alpha is copied into the term's Test0 before ComputeLinearTest
                        ' receives it.
                        State.FullModel.Terms(TermIndex).Test0.Ls.Alpha = State.Alpha
                        MixedModelKernel.ComputeLinearTest(0, State.FullModel.Terms(TermIndex).Test0, State.Likelihood(0), State.PoolInfo, State.Tolerance, State.MaxIterations)
                    End If
                Next TermIndex
                ContrastBuilder.ComputeLsMeans(State, Panel)
                MixedModelBuilder.BuildTermTests(State, Panel)
                PlotBuilder.BuildBoxPlots(PanelObjects, State, Panel)
                PlotBuilder.BuildGroupScatterPlot(PanelObjects, State, Panel)

                ' A term scatter plot is built only for a term with exactly one variable, whose
                ' df(1) entry points to a df element with exactly one class variable.
                For TermIndex = 1 To State.FullModel.NumTerms
                    If State.FullModel.Terms(TermIndex).NumVars = 1 Then
                        VarIndex = State.FullModel.Terms(TermIndex).df(1)
                        If State.FullModel.df(VarIndex).V.NumClassVars = 1 Then
                            PlotBuilder.BuildTermScatterPlot(TermIndex, PanelObjects, State, Panel)
                        End If
                    End If
                Next TermIndex

            End If

            ' Section -3 is built once before ResetDocumentState, and then steps 0 to 60 follow.
            ReportBuilder2.BuildReportSection(-3, State, Header, Rulers, ProcStrings, Panel)
            AutoReportModule.ResetDocumentState(Header)
            For ReportStep = 0 To 60
                NoteText = StringTable.ReadString(1233465) & ReportStep
                With Panel
                    StyleMapper.AppendLine(.RichTextBox_Notes, NoteText)
                End With
                ReportBuilder2.BuildReportSection(ReportStep, State, Header, Rulers, ProcStrings, Panel)
                ' With NumIters = 1 the loop ends at step 5, after section -5. If the likelihood
                ' equals -1.0E+20, it ends at step 4, after section -6. When both conditions hold,
                ' step 4 fires the second check first, so section -6 is the one written.
                If State.NumIters = 1 And ReportStep >= 5 Then
                    ReportBuilder2.BuildReportSection(-5, State, Header, Rulers, ProcStrings, Panel)
                    Exit For
                End If
                If State.Likelihood(0).Likelihood = -1.0E+20 And ReportStep >= 4 Then
                    ReportBuilder2.BuildReportSection(-6, State, Header, Rulers, ProcStrings, Panel)
                    Exit For
                End If
            Next ReportStep

            AutoReportModule.ReadSectionList(0, State.SectionCount, State.SectionList, ProcStrings)
            Panel.BuildProcSettingsReport(1, Header)
' All three paths reach this cleanup.
DoneLbl:
            AutoReportModule.RestoreOutputView(True)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            State.SubjectFile.Close()
            PathHelper.CloseFile(State.FileNumber)

            Exit Sub

' Resume DoneLbl clears the active error before cleanup runs.
ErrorFree:
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume DoneLbl
' GoTo is used here because no runtime error is active on this path.
SimpleMlErr:
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            SeriesModule.ShowFatalMessage(State.StatusString)
            GoTo DoneLbl
        End Sub
    End Class
End Namespace
