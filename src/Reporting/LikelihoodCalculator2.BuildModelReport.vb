' Reads a panel's control values into the shared _context, checks them, builds the model's
' variable list and term formula, then fits the model and writes the chosen report sections and
' plots. Settings go from _panelObjects indices into _context and _context.Model fields.
' ComputeEstimates, RunSearch, the Write methods and BuildPlotData then read those fields. A
' failed check puts a message in _context.Notes and jumps to Sortie, while a runtime error goes to
' ErrHandler, and both reset the cursor. The order matters: the variable array is filled before
' labels are built, the formula is parsed before fitting, and fitting ends before any report or
' plot is written.
Imports ZENDEZO.Enums._InternalType
Imports System.Math

Namespace Reporting

    Partial Friend NotInheritable Class LikelihoodCalculator2

        ''' <summary>
        ''' ISt selects the string table loaded into _footnotes. OP and FrmPanel are stored in
        ''' fields so the other report methods of this class can read panel values and append
        ''' progress notes.
        ''' </summary>
        Friend Sub BuildModelReport(ByRef ISt As Integer, ByRef OP() As Reporting2.PanelObjType, ByRef FrmPanel As ZENDEZO.PanelFrm)
            Dim Level As Double                       'Confidence level entered by the user
            Dim Plots As RegressionModule.WmfNameType 'Plot file definitions

            _panelObjects = OP
            _owningPanel = FrmPanel

            AutoReportModule.InitRuler(Report.TitleRuler)
            ReDim _rulers(14)
            ReDim Sections(1)

            Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ReDim _levelNames(4)
            ReDim _columnNames(4)
            ' The error trap is set only after the setup steps above, so a failure in InitRuler or
            ' the first ReDims does not reach ErrHandler.
            On Error GoTo ErrHandler
            StringTables2.LoadStringTable(ISt, _footnotes)

            SpecialFunctions.ParseNumber(_panelObjects(13).V(0), _context.Drift, _parseStatus)

            ' Maps the panel value to an intercept flag: 1 gives Intercept 0, while 0 or 2 give 1.
            ' NoInt is then its complement, 1 when Intercept is 0 and 0 when it is 1.
            _context.Model.Intercept = Abs(_panelObjects(6).V(0) - 1)
            _context.Model.NoInt = Abs(1 - _context.Model.Intercept)

            _context.Phases = CInt(SpecialFunctions.ToDouble2(_panelObjects(12).V(0)))
            _context.Rounds = CInt(SpecialFunctions.ToDouble2(_panelObjects(188).V(0)))
            _plotType = CInt(_panelObjects(16).V(0))

            ' Visits and Iterations encode the chosen option: 1 gives (1,1), 2 gives (2,1), 3
            ' gives (1,0), 4 gives (2,0) and anything else gives (0,0). Later steps use Visits = 0
            ' to choose between the log-likelihood and Poisson tables and the category-means and
            ' term sections.
            Select Case _panelObjects(11).V(0)
                Case 1
                    _context.Visits = 1 : _context.Iterations = 1 : ExtraNote = StringTable.ReadString(988603)
                Case 2
                    _context.Visits = 2 : _context.Iterations = 1 : ExtraNote = StringTable.ReadString(988644)
                Case 3
                    _context.Visits = 1 : _context.Iterations = 0 : ExtraNote = StringTable.ReadString(244672)
                Case 4
                    _context.Visits = 2 : _context.Iterations = 0 : ExtraNote = StringTable.ReadString(988715)
                Case Else
                    _context.Visits = 0 : _context.Iterations = 0 : ExtraNote = StringTable.ReadString(167297)
            End Select

            ' A panel value of 1 selects padding 0 and every other value selects 2. Padding also
            ' picks the mask string used below for entries with a count of zero.
            Padding = CInt(_panelObjects(15).V(0))
            If Padding = 1 Then
                Padding = 0
            Else
                Padding = 2
            End If

            _classCount = 13
            ReDim _formatCodes(_classCount)

            ' Each of the 13 entries reads a three-character field from a packed string, and Val
            ' turns it into the panel index whose value sets that entry's format code. Entry k
            ' uses characters 3k-2 to 3k, so entry 2 uses characters 4 to 6.
            For CurrentVar = 1 To _classCount
                _tickCount = CInt(Val(Mid(StringTable.ReadString(1290906), 1 + (CurrentVar - 1) * 3, 3)))
                _replicateCount = CInt(_panelObjects(_tickCount).V(0))

                ' A count of 0 takes a fixed mask chosen by Padding. Any other count n asks
                ' BuildNumberMask for n-1 with width 20.
                Select Case _replicateCount
                    Case 0 : If Padding = 2 Then _formatCodes(CurrentVar) = StringTable.ReadString(181898) Else _formatCodes(CurrentVar) = StringTable.ReadString(978404)
                    Case Else : _formatCodes(CurrentVar) = CurveFitting.BuildNumberMask(_replicateCount - 1, 20, True)
                End Select
            Next

            ' BuildSequence fills _context.Means from the panel text and returns how many values
            ' it found. Only the first five are kept, and each is cut to a whole number with Int,
            ' which rounds toward negative infinity.
            _context.Cases = SeriesModule.BuildSequence(0, CStr(_panelObjects(18).V(0)), _context.Means, 0.0, 1.7E+308)
            If _context.Cases > 5 Then _context.Cases = 5

            For CurrentVar = 1 To _context.Cases
                _context.Means(CurrentVar) = Int(_context.Means(CurrentVar))
            Next

            ' Offset keeps only its magnitude, so -3 becomes 3.
            SpecialFunctions.ParseNumber(_panelObjects(17).V(0), _context.Offset, _parseStatus)
            _context.Offset = Abs(_context.Offset)

            SpecialFunctions.ParseNumber(_panelObjects(9).V(0), _context.Shift, _parseStatus)
            _context.Width = CInt(_panelObjects(7).V(0))

            SpecialFunctions.ParseNumber(_panelObjects(5).V(0), Level, _parseStatus)

            ' Accepts a level either as a fraction or as a percentage. A fraction f becomes
            ' 100(1-f), so 0.05 becomes 95, and a value from 1 up to but not including 100 is used
            ' as is. Zero, negatives and 100 or more end with a validation note.
            If Level > 0.0 And Level < 1.0 Then
                Level = 100.0 * (1.0 - Level)
            ElseIf Level > 0.0 And Level < 100.0 Then
            Else
                _context.Notes = StringTable.ReadString(1112295) : GoTo Sortie
            End If

            ' Ratio is the complementary fraction, so Level 95 gives 0.05. Tolerance is the
            ' absolute NormalQuantile of half of it (0.025 here), and Title formats the level back
            ' as a percentage.
            _context.Ratio = 1.0 - Level / 100.0

            _context.Tolerance = Abs(DistributionFunctions.NormalQuantile(_context.Ratio / 2.0))

            _context.Title = ListSamples.FormatNumberValue(100.0 * (1.0 - _context.Ratio), StringTable.ReadString(181898))

            _context.Dispersion = CDbl(_panelObjects(10).V(0))

            ' Dispersion is clamped. Values below 1 are replaced by 10, not by 1, and values above
            ' 1000 become 1000, so 0.5 gives 10 and 5000 gives 1000.
            If _context.Dispersion < 1.0 Then _context.Dispersion = 10.0

            If _context.Dispersion > 1000.0 Then _context.Dispersion = 1000.0

            ListSamples.LoadDefaultSizes(FactorIndex, 0)

            ' Reads the response factor list. If several are selected only the first is kept, and
            ' none is a fatal validation error, because _blockFactors(1) is read below.
            ProcDataHelpers.InitializeFactors(_panelObjects(1).V(0), 0, 0, _stratumCount, _blockFactors)

            If _stratumCount > 1 Then
                _stratumCount = 1
            ElseIf _stratumCount = 0 Then
                _context.Notes = StringTable.ReadString(1112390) : GoTo Sortie
            End If

            ' Interaction factors are read into _interactionFactors, with their count in
            ' _context.Strata.
            ProcDataHelpers.InitializeFactors(_panelObjects(3).V(0), 0, 0, _context.Strata, _interactionFactors)

            _iterationCount = CInt(_panelObjects(203).V(0))
            _sampleSize = CInt(_panelObjects(204).V(0))

            ' ParseFactors fills _factors and _context.Events from panel text, using the two panel
            ' counts read just above. The predictors total Strata plus Events, and at least one is
            ' required.
            ModelBuilder2.ParseFactors(_panelObjects(98).V(0), _iterationCount, _sampleSize, _context.Events, _factors, False, "")
            _context.Model.NumXVars = _context.Strata + _context.Events

            If _context.Model.NumXVars = 0 Then
                _context.Notes = StringTable.ReadString(1290985) : GoTo Sortie
            End If

            ' The secondary and primary factor lists are each capped at one entry.
            ProcDataHelpers.InitializeFactors(_panelObjects(4).V(0), 0, 0, _context.Controls, SecondaryFactors)
            If _context.Controls > 1 Then _context.Controls = 1

            ProcDataHelpers.InitializeFactors(_panelObjects(2).V(0), 0, 0, _context.Reps, PrimaryFactors)
            If _context.Reps > 1 Then _context.Reps = 1

            ' Cohorts starts as the predictors plus one slot for the response. Capacity keeps that
            ' response index after Cohorts grows for the optional factors.
            _context.Cohorts = _context.Model.NumXVars + 1
            _context.Capacity = _context.Cohorts

            ' Limit holds the response's VarNo, so the loops below can reject any predictor that
            ' is the response itself.
            _context.Limit = _blockFactors(1).Var.VarNo

            _context.Footer = ProcDataHelpers.GetVarDisplayName(_blockFactors(1), FactorIndex, 0)

            ' Vars layout, 1-based: interaction factors first with Fixed 1, then parsed factors
            ' with Fixed 2, then the response at Capacity, then the optional secondary factor
            ' (Fixed 4) and primary factor (Fixed 1). For example, Strata 2 and Events 1 put the
            ' response at 4, the secondary at 5 and the primary at 6. With no secondary factor,
            ' the primary lands at 5.
            ReDim _context.Model.Vars(_context.Cohorts)

            _tickCount = 0
            For CurrentVar = 1 To _context.Strata
                _tickCount = _tickCount + 1
                _context.Model.Vars(_tickCount) = _interactionFactors(CurrentVar).Clone
                _context.Model.Vars(_tickCount).Fixed = 1
                If _interactionFactors(CurrentVar).Var.VarNo = _context.Limit Then
                    _context.Notes = StringTable.ReadString(1112439) : GoTo Sortie
                End If
            Next

            For CurrentVar = 1 To _context.Events
                _tickCount = _tickCount + 1
                _context.Model.Vars(_tickCount) = _factors(CurrentVar).Clone
                _context.Model.Vars(_tickCount).Fixed = 2
                ' Parsed factors are forced to the TextOrNumeric type whatever type they were
                ' cloned with.
                _context.Model.Vars(_tickCount).Var.InternalType = TextOrNumeric
                If _factors(CurrentVar).Var.VarNo = _context.Limit Then
                    _context.Notes = StringTable.ReadString(1112439) : GoTo Sortie
                End If
            Next

            'Add the response after the model variables.
            _tickCount = _tickCount + 1
            _context.Model.Vars(_tickCount) = _blockFactors(1).Clone
            _context.Model.Vars(_tickCount).Fixed = 1

            ' MinSubjects records the secondary factor's slot and MaxSubjects its VarNo. Without a
            ' secondary factor, MinSubjects and _levelCount are 0 and _fieldValue is 1.
            If _context.Controls > 0 Then
                _context.Cohorts = _context.Cohorts + 1
                ReDim Preserve _context.Model.Vars(_context.Cohorts)

                _context.MinSubjects = _context.Cohorts
                _levelCount = 1

                _context.Model.Vars(_context.MinSubjects) = SecondaryFactors(1).Clone
                _context.MaxSubjects = SecondaryFactors(1).Var.VarNo
                _context.Unit = ProcDataHelpers.GetVarDisplayName(SecondaryFactors(1), FactorIndex, 0)
                _context.Model.Vars(_context.MinSubjects).Fixed = 4
            Else
                _context.MinSubjects = 0
                _levelCount = 0
                _fieldValue = 1.0
            End If

            ' Order records the primary factor's slot, or 0 when none is chosen, and Position
            ' holds its VarNo.
            If _context.Reps > 0 Then
                _context.Cohorts = _context.Cohorts + 1
                ReDim Preserve _context.Model.Vars(_context.Cohorts)

                _context.Order = _context.Cohorts
                _context.Caption = ProcDataHelpers.GetVarDisplayName(PrimaryFactors(1), FactorIndex, 0)

                _context.Model.Vars(_context.Cohorts) = PrimaryFactors(1).Clone
                _context.Position = PrimaryFactors(1).Var.VarNo
                _context.Model.Vars(_context.Order).Fixed = 1
            Else
                _context.Order = 0
            End If

            ' Only the response and the parsed factors are reset. The interaction and optional
            ' factors keep their cloned state.
            ProcDataHelpers.ResetVariable(_context.Model.Vars(_context.Capacity))
            For CurrentVar = 1 To _context.Events
                ProcDataHelpers.ResetVariable(_context.Model.Vars(_context.Strata + CurrentVar))
            Next

            ' VLab(0) gets a fixed label and slots 1 to Cohorts get display names. _valueTypes
            ' gets a copy of each Var, and _dfNumerator ends as the largest VarNo in any model
            ' slot.
            ReDim _context.Model.VLab(_context.Cohorts)
            _context.Model.VLab(0) = StringTable.ReadString(341265)

            ReDim _valueTypes(_context.Cohorts)

            _dfNumerator = 0
            For CurrentVar = 1 To _context.Cohorts
                _context.Model.VLab(CurrentVar) = ProcDataHelpers.GetVarDisplayName(_context.Model.Vars(CurrentVar), FactorIndex, 0)

                _valueTypes(CurrentVar) = _context.Model.Vars(CurrentVar).Var.Clone

                If _dfNumerator < _context.Model.Vars(CurrentVar).Var.VarNo Then
                    _dfNumerator = _context.Model.Vars(CurrentVar).Var.VarNo
                End If
            Next

            ' Panel choices 0 to 3 give orders 1 to 4, choice 4 gives 0 and choice 5 gives 5. Any
            ' other value leaves MaxOrder as it was.
            Select Case _panelObjects(110).V(0)
                Case 0 : _context.Model.MaxOrder = 1
                Case 1 : _context.Model.MaxOrder = 2
                Case 2 : _context.Model.MaxOrder = 3
                Case 3 : _context.Model.MaxOrder = 4
                Case 4 : _context.Model.MaxOrder = 0
                Case 5 : _context.Model.MaxOrder = 5
            End Select

            ' Orders 0 to 4 build the term list automatically. Otherwise the user's formula text
            ' and order are read from the panel, and that order replaces MaxOrder.
            Select Case _context.Model.MaxOrder
                Case 0, 1, 2, 3, 4
                    SolverRoutines.BuildInModelPlain(_context.Model)

                Case Else
                    _context.Model.InModel = CStr(_panelObjects(148).V(0))
                    _context.Model.MaxOrder = CInt(SpecialFunctions.ToDouble2(_panelObjects(128).V(0)))

            End Select

            ' The formula is upper-cased, and two substitutions are each repeated until the text
            ' stops changing. ParseModelFormula then reports problems through FormError.
            _context.Model.InModel = UCase(_context.Model.InModel)
            _context.Model.InModel = ListSamples.ReplaceUntilStable(_context.Model.InModel, StringTable.ReadString(293051), StringTable.ReadString(50523))
            _context.Model.InModel = ListSamples.ReplaceUntilStable(_context.Model.InModel, StringTable.ReadString(280206), StringTable.ReadString(50523))

            ModelFitting.ParseModelFormula(_context.Model)

            If Len(_context.Model.FormError) > 0 Then _context.Notes = _context.Model.FormError : GoTo Sortie

            ' At least two non-empty rows are needed before fitting.
            StartCount = ProcDataHelpers.GetNonEmptyRowCount()

            If StartCount < 2 Then _context.Notes = StringTable.ReadString(969142) : GoTo Sortie

            ChartHelpers.PollForCancel()

            AutoReportModule.ResetDocumentState(Report)

            ' _pointCount is 1 only when Visits is 0 and either of the two sections gated the same
            ' way below is requested.
            If (_context.Visits = 0) And (_panelObjects(197).V(0) = 1 Or _panelObjects(198).V(0) = 1) Then
                _pointCount = 1
            Else
                _pointCount = 0
            End If

            InitRulers()

            ChartHelpers.PollForCancel()

            ' ComputeEstimates and RunSearch report failure through _context.Notes, so each call
            ' is followed by a check. Design labels are built between them from NoInt, Capacity
            ' and Strata.
            StyleMapper.AppendLine(_owningPanel.RichTextBox_Notes, StringTable.ReadString(878049))
            ComputeEstimates()

            If Len(_context.Notes) > 0 Then GoTo Sortie

            ModelBuilder2.BuildDesignLabels(_context.Model.NoInt, _context.Capacity, _context.Strata, _context.Model)

            RunSearch()

            If Len(_context.Notes) > 0 Then GoTo Sortie

            StyleMapper.AppendLine(_owningPanel.RichTextBox_Notes, StringTable.ReadString(835070))

            ' Sets the report title block. Line1b shows the response name, and the second line
            ' shows the secondary factor's name only when MaxSubjects is positive.
            Report.Ptt.Title = StringTable.ReadString(891000)
            Report.Ptt.Line1a = StringTable.ReadString(838095)
            Report.Ptt.Line1b = _context.Footer

            If _context.MaxSubjects > 0 Then
                Report.Ptt.Line2a = StringTable.ReadString(568275)
                Report.Ptt.Line2b = _context.Unit

            Else
                Report.Ptt.Line2a = ""
                Report.Ptt.Line2b = ""

            End If

            Report.Ptt.Line3a = ""
            Report.Ptt.Line3b = ""
            GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

            ' Each section is written only if its panel flag is nonzero. The log-likelihood and
            ' Poisson tables also need Visits other than 0, the category-means and term sections
            ' need Visits 0, and WriteElementResults always runs.
            If _panelObjects(196).V(0) <> 0 Then WriteMainReport()
            If _panelObjects(20).V(0) <> 0 Then WriteSweepReport()
            If _panelObjects(19).V(0) <> 0 Then WriteVariableReport()
            If (_panelObjects(30).V(0) <> 0) And Not (_context.Visits = 0) Then WriteLogLikelihoodTable()
            If (_panelObjects(31).V(0) <> 0) And Not (_context.Visits = 0) Then WritePoissonTerms()
            If _panelObjects(23).V(0) <> 0 Then WriteActiveVariables()
            If _panelObjects(25).V(0) <> 0 Then WriteBetaLabels()
            If _panelObjects(24).V(0) <> 0 Then WriteActiveSection()
            If _panelObjects(21).V(0) <> 0 Then WriteIntroSection()
            If (_context.Visits = 0) And (_panelObjects(197).V(0) = 1) Then WriteCategoryMeans()
            If (_context.Visits = 0) And (_panelObjects(198).V(0) = 1) Then WriteTermSection()

            WriteElementResults()

            If _panelObjects(26).V(0) <> 0 Then WriteBasicRows()
            If _panelObjects(27).V(0) <> 0 Then WriteSummaryReport2()
            If _panelObjects(28).V(0) <> 0 Then WriteRiskReport()
            If _panelObjects(29).V(0) <> 0 Then WriteSummaryReport()
            _blockCount = 0

            ' Six plot slots are allocated. Slots 6 and 5 collect one plot per active X variable,
            ' and slots 3, 4, 1 and 2 one plot each.
            Plots.AllocateWmfNames(6)
            If _panelObjects(37).V(0) <> 0 Then
                For CurrentVar = 1 To _subModel.NumActiveXs
                    StyleMapper.AppendLine(_owningPanel.RichTextBox_Notes, StringTable.ReadString(1112626) & CurrentVar.ToString)
                    ' With an intercept, index 1 is skipped by jumping to Next, though its note
                    ' line has already been written. SelectedVar then shifts by the intercept, so
                    ' index 2 plots as SelectedVar 1.
                    If Not (_context.Model.Intercept = 0) And CurrentVar = 1 Then GoTo HX
                    ChartHelpers.PollForCancel()
                    SelectedVar = CurrentVar - _context.Model.Intercept
                    BuildPlotData(CurrentVar, 6, 178, 179, 14, Plots)
HX:             Next
            End If
            If _panelObjects(33).V(0) <> 0 Then
                StyleMapper.AppendLine(_owningPanel.RichTextBox_Notes, StringTable.ReadString(1112673))
                BuildPlotData(0, 3, 243, 244, 14, Plots)
            End If
            If _panelObjects(32).V(0) <> 0 Then
                StyleMapper.AppendLine(_owningPanel.RichTextBox_Notes, StringTable.ReadString(1112720))
                BuildPlotData(0, 4, 114, 115, 14, Plots)
            End If
            If _panelObjects(35).V(0) <> 0 Then
                StyleMapper.AppendLine(_owningPanel.RichTextBox_Notes, StringTable.ReadString(1112773))
                BuildPlotData(0, 1, 64, 65, 14, Plots)
            End If
            If _panelObjects(36).V(0) <> 0 Then
                StyleMapper.AppendLine(_owningPanel.RichTextBox_Notes, StringTable.ReadString(1115324))
                BuildPlotData(0, 2, 68, 69, 14, Plots)
            End If
            If _panelObjects(34).V(0) <> 0 Then
                For CurrentVar = 1 To _subModel.NumActiveXs
                    StyleMapper.AppendLine(_owningPanel.RichTextBox_Notes, StringTable.ReadString(1291036) & CurrentVar.ToString)
                    ' The same intercept skip and index shift apply to the slot 5 plots.
                    If Not (_context.Model.Intercept = 0) And CurrentVar = 1 Then GoTo Rx
                    ChartHelpers.PollForCancel()
                    SelectedVar = CurrentVar - _context.Model.Intercept
                    BuildPlotData(CurrentVar, 5, 255, 256, 14, Plots)
Rx:             Next
            End If

            ' Plot sections are appended in the order 6, 3, 4, 5, 1, 2. Each is added only when
            ' its slot holds at least one plot, with FirstSectionTitle set before each.
            If Plots.Wmf(6).NumPlots > 0 Then
                Report.FirstSectionTitle = 1
                AutoReportModule.SyncState(Plots.Wmf(6).NumPlots, StringTable.ReadString(1112875), 13, 13, 3, Plots.Wmf(6).WmfName, RowCount, _footnotes, _rulers, Sections, Report)
            End If

            If Plots.Wmf(3).NumPlots > 0 Then
                Report.FirstSectionTitle = 1
                AutoReportModule.SyncState(Plots.Wmf(3).NumPlots, StringTable.ReadString(1112932), 13, 13, 3, Plots.Wmf(3).WmfName, RowCount, _footnotes, _rulers, Sections, Report)
            End If

            If Plots.Wmf(4).NumPlots > 0 Then
                Report.FirstSectionTitle = 1
                AutoReportModule.SyncState(Plots.Wmf(4).NumPlots, StringTable.ReadString(1112971), 13, 13, 3, Plots.Wmf(4).WmfName, RowCount, _footnotes, _rulers, Sections, Report)
            End If

            If Plots.Wmf(5).NumPlots > 0 Then
                Report.FirstSectionTitle = 1
                AutoReportModule.SyncState(Plots.Wmf(5).NumPlots, StringTable.ReadString(1113044), 13, 13, 3, Plots.Wmf(5).WmfName, RowCount, _footnotes, _rulers, Sections, Report)
            End If

            If Plots.Wmf(1).NumPlots > 0 Then
                Report.FirstSectionTitle = 1
                AutoReportModule.SyncState(Plots.Wmf(1).NumPlots, StringTable.ReadString(1113089), 13, 13, 3, Plots.Wmf(1).WmfName, RowCount, _footnotes, _rulers, Sections, Report)
            End If

            If Plots.Wmf(2).NumPlots > 0 Then
                Report.FirstSectionTitle = 1
                AutoReportModule.SyncState(Plots.Wmf(2).NumPlots, StringTable.ReadString(660132), 13, 13, 3, Plots.Wmf(2).WmfName, RowCount, _footnotes, _rulers, Sections, Report)
            End If

            ' The header and the settings summary are added only after all sections and plot pages
            ' exist.
            ProcDataHelpers.WriteReportHeader(_owningPanel, Report, "")
            _owningPanel.BuildProcSettingsReport(1, Report)

' The normal end and error recovery both restore the output view and the default cursor here.
LexitH:

            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default

            Exit Sub

' A runtime error shows a generic message, then Resume continues at LexitH so the output view is
' still restored.
ErrHandler:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume LexitH

' A failed check arrives here with _context.Notes set. The note is shown as a fatal message and
' the sub ends.
Sortie:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(_context.Notes)

        End Sub

    End Class
End Namespace
