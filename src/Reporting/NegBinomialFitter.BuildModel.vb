' Reads the settings panel's controls into a regression summary record and builds the model's
' variable list. The list holds the explanatory variables, then the response, then optional
' frequency and time variables. It parses the model formula and prepares the data set. When the
' model has an intercept, it fits an intercept-only model for a baseline log-likelihood, then runs
' the full fit or subset selection. It writes whichever report tables and plot sections the panel
' enables into the shared report document and notes panel. Input problems set Y.FormError and jump
' to ErrorLoc; runtime errors go to ErrorHandler, which resumes at the Comment label.
Imports ZENDEZO
Imports ZENDEZO.Enums

Namespace Reporting
    Partial Friend NotInheritable Class NegBinomialFitter
        Friend Sub BuildModel(ByRef oPN As Integer, ByRef P() As Reporting2.PanelObjType, ByRef frm As PanelFrm)
            Dim Dt As Double
            Dim Err As Integer
            Dim Y As NBRegSumType
            Dim SubY As NBSubModelType
            Dim NumXVars As Integer
            Dim Vars() As Factors.FactorType
            Dim SubYCopy As NBRegSumType
            Dim SubYXCopy As NBSubModelType
            Dim I, J, K As Integer
            Dim M1, M2 As Integer

            ' The panel array and form are kept in class fields so the Write and plot helpers
            ' called below can read options and append notes without taking them as arguments.
            _panelObjects = P
            _notesPanel = frm
            AutoReportModule.InitRuler(_reportDocument.TitleRuler)

            ReDim _rulers(14)
            ReDim _sections(1)
            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ReDim _captions(4)

            ' From here on, any runtime error shows a message and resumes at Comment, so the
            ' output view is still restored; validation failures take the separate ErrorLoc path
            ' instead.
            On Error GoTo ErrorHandler
            Call InitializeMessageTable()

            ' SSMaxR2 is read from panel 13. The dispersion value from panel 62 is read only when
            ' the flag from panel 61 equals 1.
            Call SpecialFunctions.ReadNumber(_panelObjects(13).V(0), Y.SSMaxR2, Err)
            Y.AlphaDispFlag = _panelObjects(61).V(0)
            If Y.AlphaDispFlag = 1 Then Call SpecialFunctions.ReadNumber(_panelObjects(62).V(0), Y.AlphaDisp, Err)

            '   Set intercept flag.
            Y.Mdl.Intercept = System.Math.Abs(_panelObjects(6).V(0) - 1)
            ' The panel value is inverted: 0 gives Intercept 1 and 1 gives Intercept 0. NoInt is
            ' kept as the 0/1 complement of Intercept.
            Y.Mdl.NoInt = System.Math.Abs(1 - Y.Mdl.Intercept)

            Y.SSMaxVars = SpecialFunctions.ToDouble2(_panelObjects(12).V(0))
            Y.SkipChars = SpecialFunctions.ToDouble2(_panelObjects(188).V(0))

            '   Set printing flags.
            Y.ResType = _panelObjects(16).V(0)
            ' Codes 1 to 4 pick the subset-selection type (1 or 2) and whether the search is
            ' hierarchical, each with a matching label string. Any other code gives SSType 0,
            ' which means no subset selection, and later gates which tables are written.
            Select Case _panelObjects(11).V(0)
                Case 1
                    Y.SSType = 1
                    Y.Hierarchical = 1
                    _ccString = "A (1)"
                Case 2
                    Y.SSType = 2
                    Y.Hierarchical = 1
                    _ccString = "C (1)"
                Case 3
                    Y.SSType = 1
                    Y.Hierarchical = 0
                    _ccString = "A"
                Case 4
                    Y.SSType = 2
                    Y.Hierarchical = 0
                    _ccString = "C"
                Case Else
                    Y.SSType = 0
                    Y.Hierarchical = 0
                    _ccString = ""
            End Select

            _defaultAlignment = _panelObjects(15).V(0)

            ' Only two alignment values come out of this step: a panel value of 1 becomes 0, and
            ' anything else becomes 2. That value decides the label text given to unset format
            ' slots below.
            If _defaultAlignment = 1 Then
                _defaultAlignment = 0
            Else
                _defaultAlignment = 2
            End If

            Dim Four As Integer = 15
            ReDim _formatStrings(Four)
            For I = 1 To Four
                K = CInt(Val(Mid$("036073033074018019006020023024022030032035034029021027026031110111", 1 + (I - 1) * 3, 3)))
                J = _panelObjects(K).V(0)
                Select Case J
                    Case 0
                        If _defaultAlignment = 2 Then
                            _formatStrings(I) = "One-tailed"
                        Else
                            _formatStrings(I) = "Two-tailed"
                        End If
                    Case Else
                        _formatStrings(I) = CurveFitting.BuildNumberMask(J - 1, 20, True)
                End Select
            Next I

            ' At most five values from the panel text are kept, and each is floored with Int. For
            ' example, 2.7 becomes 2 and -2.3 becomes -3.
            Y.NumECnts = SeriesModule.BuildSequence(0, CStr(_panelObjects(18).V(0)), Y.ECnt, 0, 1.7E+308)
            If Y.NumECnts > 5 Then Y.NumECnts = 5
            For I = 1 To Y.NumECnts
                Y.ECnt(I) = Int(Y.ECnt(I))
            Next I

            '   Get exposure.
            Call SpecialFunctions.ReadNumber(_panelObjects(17).V(0), Y.Exposure, Err)
            ' A negative exposure entry is used as its absolute value.
            Y.Exposure = System.Math.Abs(Y.Exposure)

            '   Get min beta change
            Call SpecialFunctions.ReadNumber(_panelObjects(9).V(0), Y.MinBetaChange, Err)

            Y.PhiFlag = _panelObjects(7).V(0)

            '   Get Alpha
            Call SpecialFunctions.ReadNumber(_panelObjects(5).V(0), Dt, Err)
            ' Entries strictly between 0 and 1 become 100*(1-Dt), so 0.05 gives Dt 95. Entries
            ' from 1 up to just below 100 are used as they are. Zero, negatives and 100 or more
            ' stop with the form error.
            If Dt > 0 And Dt < 1 Then
                Dt = 100 * (1 - Dt)
            ElseIf Dt > 0 And Dt < 100 Then
            Else
                Y.FormError = "C.I. Percent must be between 0 and 1, or 0 and 100."
                GoTo ErrorLoc
            End If

            ' Continuing the example, Dt 95 gives Alpha 0.05, and ZAlpha is the absolute value of
            ' NormalQuantile(0.025). An entry of 0.05 and an entry of 95 therefore give the same
            ' Alpha.
            Y.Alpha = 1 - Dt / 100
            Y.ZAlpha = System.Math.Abs(DistributionFunctions.NormalQuantile(Y.Alpha / 2))
            Y.CcStr = ListSamples.FormatNumberValue(100 * (1 - Y.Alpha), "One-tailed")

            '   Get Maximum number of iterations.
            Y.MaxIterations = _panelObjects(10).V(0)
            ' The iteration limit is clamped to 1..1000. A value of 0 or a negative becomes 10,
            ' and 5000 becomes 1000.
            If Y.MaxIterations < 1 Then Y.MaxIterations = 10
            If Y.MaxIterations > 1000 Then Y.MaxIterations = 1000

            Call ListSamples.LoadDefaultSizes(_termFactorIndex, 0)
            ' ----------------------------------------------------------------------------
            ' Set up the Y variable.
            ' ----------------------------------------------------------------------------
            ' Get and check the response variable list.
            Call ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, NumXVars, Vars)
            ' Only the first selected response is used when several are chosen. Choosing none
            ' stops with an error.
            If NumXVars > 1 Then
                NumXVars = 1
            ElseIf NumXVars = 0 Then
                Y.FormError = "No response variable was selected."
                GoTo ErrorLoc
            End If
            ' ---------------------------------------------------------------------------
            ' Set up the X variable.
            ' ---------------------------------------------------------------------------
            Call ProcDataHelpers.InitializeFactors(_panelObjects(3).V(0), 0, 0, Y.NumNXVars, _interactionFactors)
            M1 = CInt(_panelObjects(203).V(0))
            M2 = CInt(_panelObjects(204).V(0))
            ' Panel 98 holds the categorical variables, parsed with the two limits read from
            ' panels 203 and 204. Their count is added to the numeric count to give the
            ' explanatory total.
            Call ModelBuilder2.ParseFactors(_panelObjects(98).V(0), M1, M2, Y.NumCXVars, _factors, False, "")
            Y.Mdl.NumXVars = Y.NumNXVars + Y.NumCXVars

            '   Get frequency variables.
            Call ProcDataHelpers.InitializeFactors(_panelObjects(4).V(0), 0, 0, Y.NumFreqs, _frequencyFactors)
            ' The frequency list and the time list below each keep at most their first variable.
            If Y.NumFreqs > 1 Then
                Y.NumFreqs = 1
            End If

            '   Get time variables.
            Call ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, Y.NumTVars, _termFactors)
            If Y.NumTVars > 1 Then
                Y.NumTVars = 1
            End If

            '   Put it all together.
            Y.NumVars = Y.Mdl.NumXVars + 1
            Y.YPos = Y.NumVars
            Y.YVarNo = Vars(1).Var.VarNo
            Y.YName = ProcDataHelpers.GetVarDisplayName(Vars(1), _termFactorIndex, 0)
            ReDim Y.Mdl.Vars(Y.NumVars)

            K = 0
            For I = 1 To Y.NumNXVars
                K = K + 1
                ' Numeric explanatory variables are tagged Fixed = 1. Each variable is copied into
                ' the model before the response check, so a clash still stops the build here.
                Y.Mdl.Vars(K) = _interactionFactors(I).Clone
                Y.Mdl.Vars(K).Fixed = 1
                If _interactionFactors(I).Var.VarNo = Y.YVarNo Then
                    Y.FormError = "The response variable also occurs as an explanatory variable."
                    GoTo ErrorLoc
                End If
            Next I

            For I = 1 To Y.NumCXVars
                K = K + 1
                Y.Mdl.Vars(K) = _factors(I).Clone
                ' Categorical explanatory variables are tagged Fixed = 2 and forced to the
                ' text-or-numeric internal type.
                Y.Mdl.Vars(K).Fixed = 2
                Y.Mdl.Vars(K).Var.InternalType = _InternalType.TextOrNumeric
                If _factors(I).Var.VarNo = Y.YVarNo Then
                    Y.FormError = "The response variable also occurs as an explanatory variable."
                    GoTo ErrorLoc
                End If
            Next I

            '   Put the y variable into position.
            K = K + 1
            Y.Mdl.Vars(K) = Vars(1).Clone
            Y.Mdl.Vars(K).Fixed = 1

            '   Put in the frequency variable.
            If Y.NumFreqs > 0 Then
                Y.NumVars = Y.NumVars + 1
                ' ReDim Preserve grows the array by one slot and keeps the variables already
                ' placed. The frequency variable is tagged Fixed = 4. FPos 0 means there is no
                ' frequency variable.
                ReDim Preserve Y.Mdl.Vars(Y.NumVars)
                Y.FPos = Y.NumVars
                Y.Mdl.Vars(Y.FPos) = _frequencyFactors(1).Clone
                Y.FVarNo = _frequencyFactors(1).Var.VarNo
                Y.FName = ProcDataHelpers.GetVarDisplayName(_frequencyFactors(1), _termFactorIndex, 0)
                Y.Mdl.Vars(Y.FPos).Fixed = 4
            Else
                Y.FPos = 0
            End If

            If Y.NumTVars > 0 Then
                Y.NumVars = Y.NumVars + 1
                ' The time variable takes the next slot after the response or the frequency
                ' variable, and TPos 0 means there is none.
                ReDim Preserve Y.Mdl.Vars(Y.NumVars)
                Y.TPos = Y.NumVars
                Y.TName = ProcDataHelpers.GetVarDisplayName(_termFactors(1), _termFactorIndex, 0)
                Y.Mdl.Vars(Y.NumVars) = _termFactors(1).Clone
                Y.TVarNo = _termFactors(1).Var.VarNo
                Y.Mdl.Vars(Y.TPos).Fixed = 1
            Else
                Y.TPos = 0
            End If

            ' Only the response and the categorical variables are reset. The categorical ones are
            ' found at offsets NumNXVars + 1 through NumNXVars + NumCXVars.
            Call ProcDataHelpers.ResetVariable(Y.Mdl.Vars(Y.YPos))
            For K = 1 To Y.NumCXVars
                Call ProcDataHelpers.ResetVariable(Y.Mdl.Vars(Y.NumNXVars + K))
            Next K

            ' Label slot 0 is fixed as "Response". Slots 1..NumVars take display names in
            ' model-array order. _maxVarNo ends up as the largest source variable number in the
            ' model.
            ReDim Y.Mdl.VLab(Y.NumVars)
            Y.Mdl.VLab(0) = "Response"

            ReDim _varValues(Y.NumVars)
            _maxVarNo = 0
            For K = 1 To Y.NumVars
                Y.Mdl.VLab(K) = ProcDataHelpers.GetVarDisplayName(Y.Mdl.Vars(K), _termFactorIndex, 0)
                _varValues(K) = Y.Mdl.Vars(K).Var.Clone
                If _maxVarNo < Y.Mdl.Vars(K).Var.VarNo Then _maxVarNo = Y.Mdl.Vars(K).Var.VarNo
            Next K

            ' Panel codes 0 to 3 give maximum orders 1 to 4, code 4 gives 0, and code 5 gives 5.
            ' Any other code leaves MaxOrder unchanged.
            Select Case _panelObjects(110).V(0)
                Case 0
                    Y.Mdl.MaxOrder = 1
                Case 1
                    Y.Mdl.MaxOrder = 2
                Case 2
                    Y.Mdl.MaxOrder = 3
                Case 3
                    Y.Mdl.MaxOrder = 4
                Case 4
                    Y.Mdl.MaxOrder = 0
                Case 5
                    Y.Mdl.MaxOrder = 5
            End Select
            ' Orders 0 to 4 build the term string automatically. Any other order takes the user's
            ' formula text from panel 148 and the maximum order from panel 128.
            Select Case Y.Mdl.MaxOrder
                Case 0, 1, 2, 3, 4
                    Call SolverRoutines.BuildInModelPlain(Y.Mdl)
                Case Else
                    Y.Mdl.InModel = CStr(_panelObjects(148).V(0))
                    Y.Mdl.MaxOrder = SpecialFunctions.ToDouble2(_panelObjects(128).V(0))
            End Select
            ' The formula is upper-cased, then runs of repeated R or C are collapsed until no pair
            ' remains, so "RRR" becomes "R".
            Y.Mdl.InModel = UCase$(Y.Mdl.InModel)
            Y.Mdl.InModel = ListSamples.ReplaceUntilStable(Y.Mdl.InModel, "RR", "R")
            Y.Mdl.InModel = ListSamples.ReplaceUntilStable(Y.Mdl.InModel, "CC", "C")

            '   Set up the model summary.
            Call ModelFitting.ParseModelFormula(Y.Mdl)
            If Len(Y.Mdl.FormError) > 0 Then
                Y.FormError = Y.Mdl.FormError
                GoTo ErrorLoc
            End If
            ' A data set with fewer than two non-empty rows stops here with the message shown.
            _rowLimit = ProcDataHelpers.GetNonEmptyRowCount()
            If _rowLimit < 2 Then
                Y.FormError = "There must be at least one explanatory variable."
                GoTo ErrorLoc
            End If

            Call ChartHelpers.PollForCancel()
            Call AutoReportModule.ResetDocumentState(_reportDocument)

            ' The flag is set only when there is no subset selection and at least one of the two
            ' per-term options (panels 197 and 198) is on. The same conditions gate the term
            ' tables written later.
            If Y.SSType = 0 And (_panelObjects(197).V(0) = 1 Or _panelObjects(198).V(0) = 1) Then
                _hasCustomTerms = 1
            Else
                _hasCustomTerms = 0
            End If
            Call ReportSubTitle()

            Call ChartHelpers.PollForCancel()

            Call StyleMapper.AppendLine(_notesPanel.RichTextBox_Notes, "Input Summary")

            ' PrepareDataSet reports problems through Y.FormError, which is checked right after
            ' the call.
            PrepareDataSet(Y, SubY)
            If Len(Y.FormError) > 0 Then GoTo ErrorLoc

            Call ModelBuilder2.BuildDesignLabels(Y.Mdl.NoInt, Y.YPos, Y.NumNXVars, Y.Mdl)

            ' With an intercept, copies of both records are fitted with a single active column to
            ' get the baseline log-likelihood LogLike0. The copies keep the main records unchanged
            ' for the full fit that follows.
            If Y.Mdl.NoInt = 0 Then
                SubYCopy = Y.Clone
                SubYCopy.Mdl.Intercept = 1
                SubYCopy.Mdl.NoInt = 0
                SubYXCopy = SubY.Clone
                SubYXCopy.NumActiveXs = 1
                FitModel(SubYCopy, SubYXCopy)
                SubY.LogLike0 = SubYXCopy.LogLike
                Y.LogLike0 = SubYXCopy.LogLike
            End If

            FitModelSelection(Y, SubY)
            If Len(Y.FormError) > 0 Then GoTo ErrorLoc

            Call StyleMapper.AppendLine(_notesPanel.RichTextBox_Notes, "Summary Statements")

            '   Calculate title lines for plots.
            _reportDocument.Ptt.Title = "Negative Binomial Summary Report for:"
            _reportDocument.Ptt.Line1a = "Response: "
            _reportDocument.Ptt.Line1b = Y.YName
            ' The second title line names the frequency variable only when one was chosen;
            ' otherwise both parts are cleared.
            If Y.FVarNo > 0 Then
                _reportDocument.Ptt.Line2a = "Frequency: "
                _reportDocument.Ptt.Line2b = Y.FName
            Else
                _reportDocument.Ptt.Line2a = ""
                _reportDocument.Ptt.Line2b = ""
            End If
            _reportDocument.Ptt.Line3a = ""
            _reportDocument.Ptt.Line3b = ""

            GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

            If _panelObjects(196).V(0) <> 0 Then
                Call WriteSummaryTable(Y, SubY)
            End If

            If _panelObjects(20).V(0) <> 0 Then
                Call WriteLikelihoodTable(Y, SubY)
            End If

            If _panelObjects(19).V(0) <> 0 Then
                Call WriteParameterEstimates(Y)
            End If

            ' The subset summary and step table need subset selection (SSType other than 0); the
            ' term tests below need SSType 0.
            If _panelObjects(30).V(0) <> 0 And Y.SSType <> 0 Then
                Call WriteSubsetSummary(Y, SubY)
            End If

            If _panelObjects(31).V(0) <> 0 And Y.SSType <> 0 Then
                Call WriteStepTable(Y)
            End If

            If _panelObjects(23).V(0) <> 0 Then Call WriteParamEstimates(Y, SubY)
            If _panelObjects(25).V(0) <> 0 Then Call WriteEquation(Y, SubY)
            If _panelObjects(24).V(0) <> 0 Then Call WriteCoefficientTable(Y, SubY)
            If _panelObjects(21).V(0) <> 0 Then Call WriteModelStatistics(Y, SubY)

            If Y.SSType = 0 And _panelObjects(197).V(0) = 1 Then
                Call WriteTermTests(Y, SubY)
            End If
            If Y.SSType = 0 And _panelObjects(198).V(0) = 1 Then
                Call WriteTermR2Table(Y, SubY)
            End If

            ' Residuals are computed after the model tables and before the per-observation,
            ' diagnostic and expected-count tables, which come after it.
            Call ComputeResiduals(Y, SubY)

            If _panelObjects(26).V(0) <> 0 Then Call WriteObservationTable(Y)
            If _panelObjects(27).V(0) <> 0 Then Call WriteRowDiagnostics(Y, SubY)
            If _panelObjects(29).V(0) <> 0 Then Call WriteExpectedCounts(Y, SubY)

            _panelIndex = 0

            ' Six plot-name slots are allocated. Each plot group below passes its own slot number
            ' (6, 3, 4, 1 or 5) to BuildPlotArgs, and that slot is read back when the report
            ' sections are assembled.
            Dim ParPlots As New RegressionModule.WmfNameType
            ParPlots.AllocateWmfNames(6)

            If _panelObjects(37).V(0) <> 0 Then ' Partial X Plots
                For K = 1 To SubY.NumActiveXs
                    Call StyleMapper.AppendLine(_notesPanel.RichTextBox_Notes, "Partial Plots for X Number " & K.ToString)
                    ' When the model has an intercept, active column 1 gets a notes heading but no
                    ' plot.
                    If Y.Mdl.Intercept <> 0 And K = 1 Then
                    Else
                        Call ChartHelpers.PollForCancel()
                        Call BuildPlotArgs(Y, SubY, K, 6, 178, 179, 14, ParPlots)
                    End If
                Next K
            End If

            If _panelObjects(33).V(0) <> 0 Then
                Call StyleMapper.AppendLine(_notesPanel.RichTextBox_Notes, "Partial Plots for the intercept")
                Call BuildPlotArgs(Y, SubY, 0, 3, 243, 244, 14, ParPlots)
            End If

            If _panelObjects(32).V(0) <> 0 Then
                Call StyleMapper.AppendLine(_notesPanel.RichTextBox_Notes, "Partial Plots for Deviance")
                Call BuildPlotArgs(Y, SubY, 0, 4, 114, 115, 14, ParPlots)
            End If

            If _panelObjects(35).V(0) <> 0 Then ' Predicted Values, Residuals, Leverage, Influential
                Call StyleMapper.AppendLine(_notesPanel.RichTextBox_Notes, "Predicted Values, Residuals, Leverage, Influential data, etc.")
                Call BuildPlotArgs(Y, SubY, 0, 1, 64, 65, 14, ParPlots)
            End If

            If _panelObjects(34).V(0) <> 0 Then
                For K = 1 To SubY.NumActiveXs
                    Call StyleMapper.AppendLine(_notesPanel.RichTextBox_Notes, "Partial Predicted Values and Partial Residual Values for X Number " & K.ToString)
                    If Y.Mdl.Intercept <> 0 And K = 1 Then
                    Else
                        Call ChartHelpers.PollForCancel()
                        Call BuildPlotArgs(Y, SubY, K, 5, 255, 256, 14, ParPlots)
                    End If
                Next K
            End If

            ' A section is added only for slots that received plots. Sections come in the order 6,
            ' 3, 4, 5, 1, which differs from the order the plots were built.
            If ParPlots.Wmf(6).NumPlots > 0 Then
                _reportDocument.FirstSectionTitle = 1
                Call AutoReportModule.SyncState(ParPlots.Wmf(6).NumPlots, "Partial Plots (Those selected using the Partial X Plots option)", 13, 13, 3, ParPlots.Wmf(6).WmfName, _columnCount, _labelTexts, _rulers, _sections, _reportDocument)
            End If

            If ParPlots.Wmf(3).NumPlots > 0 Then
                _reportDocument.FirstSectionTitle = 1
                Call AutoReportModule.SyncState(ParPlots.Wmf(3).NumPlots, "Partial Plots for Intercept", 13, 13, 3, ParPlots.Wmf(3).WmfName, _columnCount, _labelTexts, _rulers, _sections, _reportDocument)
            End If

            If ParPlots.Wmf(4).NumPlots > 0 Then
                _reportDocument.FirstSectionTitle = 1
                Call AutoReportModule.SyncState(ParPlots.Wmf(4).NumPlots, "Partial Plots for Deviance", 13, 13, 3, ParPlots.Wmf(4).WmfName, _columnCount, _labelTexts, _rulers, _sections, _reportDocument)
            End If

            If ParPlots.Wmf(5).NumPlots > 0 Then
                _reportDocument.FirstSectionTitle = 1
                Call AutoReportModule.SyncState(ParPlots.Wmf(5).NumPlots, "Partial Residual Plots (Calculated by Cox-Snell or Pearson-Pregibon method)", 13, 13, 3, ParPlots.Wmf(5).WmfName, _columnCount, _labelTexts, _rulers, _sections, _reportDocument)
            End If

            If ParPlots.Wmf(1).NumPlots > 0 Then
                _reportDocument.FirstSectionTitle = 1
                Call AutoReportModule.SyncState(ParPlots.Wmf(1).NumPlots, "Predicted Values, Residuals and Influential Data*", 13, 13, 3, ParPlots.Wmf(1).WmfName, _columnCount, _labelTexts, _rulers, _sections, _reportDocument)
            End If

            Call ProcDataHelpers.WriteReportHeader(_notesPanel, _reportDocument, "")
            Call _notesPanel.BuildProcSettingsReport(1, _reportDocument)

' Both the normal path and ErrorHandler (through Resume) reach this point, so the output view is
' restored either way.
Comment:
            Call AutoReportModule.RestoreOutputView(True)

            Cursor.Current = Cursors.Default
            Exit Sub

            ' Error trap
ErrorHandler:
            Cursor.Current = Cursors.Default
            Call SeriesModule.ShowErrorMessage()
            Resume Comment

' Only the GoTo jumps reach this label. They show Y.FormError and end the routine without
' restoring the output view.
ErrorLoc:
            Cursor.Current = Cursors.Default
            Call SeriesModule.ShowFatalMessage(Y.FormError)
        End Sub

    End Class
End Namespace
