' Reads panel option values from PanelObjects (each slot's value sits at V(0)) into PrimaryCell
' and PrimaryCell.Model. It then assembles and checks the ordered variable list, parses the model
' formula, runs PrepareAnalysis, RunAnalysis and Run, and writes whichever report sections and
' plots the options select. Class-level fields carry state between BuildModel and the routines it
' calls, and PrimaryCell.Revision is set before each writer call to pick its variant. Input
' problems set PrimaryCell.Remark and jump to ErrExitRtn. Runtime errors from the On Error point
' onward go to DimErr, which resumes at NormExit.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
    Partial Friend NotInheritable Class AreaCalculator

        ''' <summary>
        ''' Keeps objects and panelForm in the Panel and PanelObjects fields so the other partial
        ''' members can read them. procNumber selects the caption table loaded into Captions.
        ''' </summary>
        Friend Sub BuildModel(ByRef procNumber As Integer, ByRef objects As Reporting2.PanelObjType(), ByRef panelForm As ZENDEZO.PanelFrm)
            Dim i As String
            PanelObjects = objects
            Panel = panelForm
            AutoReportModule.InitRuler(ElementKind.TitleRuler)
            UpperBound = Math.Log(10000)
            ' Each exit path (NormExit, DimErr and ErrExitRtn) sets the cursor back to
            ' Cursors.Default.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0

            ' This runs before On Error GoTo DimErr, so an error raised up to here is not handled
            ' by DimErr.
            StringTables2.LoadStringTable(procNumber, Captions)

            On Error GoTo DimErr
            ' Calls a shared Math member by late binding, using a name read from the string table.
            ' It passes slot 126's value minus one and converts the result to Integer.
            PrimaryCell.Model.Intercept = CInt(NewLateBinding.LateGet(Nothing, GetType(Math), StringTable.ReadString(181927), New Object() {PanelObjects(126).V(0) - 1}, Nothing, Nothing, Nothing))
            ' NoInt is the complement of Intercept for 0/1 values: Intercept 1 gives 0, and
            ' Intercept 0 gives 1.
            PrimaryCell.Model.NoInt = Math.Abs(1 - PrimaryCell.Model.Intercept)
            PrimaryCell.Bandwidth = CInt(SpecialFunctions.ToDouble2(PanelObjects(26).V(0)))
            ' Slot 4 picks a (Timeout, Censored) pair: 1→(1,1), 2→(2,1), 3→(1,0), 4→(2,0),
            ' anything else→(0,0). Later, Timeout <> 0 enables the group report and plots, and
            ' Timeout = 0 enables the term table and plot.
            Select Case PanelObjects(4).V(0)
                Case 1
                    PrimaryCell.Timeout = 1
                    PrimaryCell.Censored = 1
                Case 2
                    PrimaryCell.Timeout = 2
                    PrimaryCell.Censored = 1
                Case 3
                    PrimaryCell.Timeout = 1
                    PrimaryCell.Censored = 0
                Case 4
                    PrimaryCell.Timeout = 2
                    PrimaryCell.Censored = 0
                Case Else
                    PrimaryCell.Timeout = 0
                    PrimaryCell.Censored = 0
            End Select
            PrimaryCell.Depth = CInt(SpecialFunctions.ToDouble2(PanelObjects(125).V(0)))
            PrimaryCell.Trials = CInt(SpecialFunctions.ToDouble2(PanelObjects(7).V(0)))
            SpecialFunctions.ParseDouble(PanelObjects(169).V(0), PrimaryCell.Statistic, Padding)
            SpecialFunctions.ParseDouble(PanelObjects(19).V(0), PrimaryCell.Deviance, Padding)
            ' Deviance is halved before the quantile call, and Abs keeps Slope nonnegative
            ' whichever side of the distribution the quantile falls on.
            PrimaryCell.Slope = Math.Abs(DistributionFunctions.NormalQuantile(PrimaryCell.Deviance / 2))
            ' For example, a Deviance of 0.05 gives 100 * 0.95 = 95, formatted with a pattern from
            ' the string table.
            PrimaryCell.Summary = Format(100 * (1 - PrimaryCell.Deviance), StringTable.ReadString(921568))
            ValuePrecision = CInt(PanelObjects(11).V(0))
            ' Slot 11 equal to 1 means no decimals; any other value gives two.
            If ValuePrecision = 1 Then ValuePrecision = 0 Else ValuePrecision = 2
            UnitName = ListSamples.BuildDigitPattern(PanelObjects(27).V(0), ValuePrecision)
            HeaderText = ListSamples.BuildDigitPattern(PanelObjects(28).V(0), ValuePrecision)
            ModelName = ListSamples.BuildDigitPattern(PanelObjects(29).V(0), ValuePrecision)
            OutputPath = ListSamples.BuildDigitPattern(PanelObjects(30).V(0), ValuePrecision)
            LabelText = ListSamples.BuildDigitPattern(PanelObjects(31).V(0), ValuePrecision)
            NoteText = ListSamples.BuildDigitPattern(PanelObjects(32).V(0), ValuePrecision)
            FooterText = ListSamples.BuildDigitPattern(PanelObjects(44).V(0), ValuePrecision)
            ListSamples.LoadDefaultSizes(Checkpoint, Grade)

            Progress = CInt(PanelObjects(4).V(0))
            Marker = CInt(SpecialFunctions.ToDouble2(PanelObjects(7).V(0)))
            ' Fills TertiaryFactors from slot 3 and returns their count in PrimaryCell.Version.
            ProcDataHelpers.InitializeFactors(PanelObjects(3).V(0), 0, 0, PrimaryCell.Version, TertiaryFactors)
            Height = CInt(PanelObjects(189).V(0))
            Width = CInt(PanelObjects(190).V(0))
            ' Fills Factors from slot 21's text, with Height and Width from slots 189 and 190, and
            ' returns the count in PrimaryCell.Retries.
            ModelBuilder2.ParseFactors(PanelObjects(21).V(0), Height, Width, PrimaryCell.Retries, Factors, False, "")
            PrimaryCell.Model.NumXVars = PrimaryCell.Version + PrimaryCell.Retries
            ' The model needs at least one X variable from the two lists combined.
            If PrimaryCell.Model.NumXVars < 1 Then
                PrimaryCell.Remark = StringTable.ReadString(857393)
                GoTo ErrExitRtn
            End If

            ' Height is reused here: slot 195's value replaces the one passed to the earlier
            ' ParseFactors call.
            Height = CInt(PanelObjects(195).V(0))
            i = CStr(PanelObjects(1).V(0))
            ' A string-table substring in slot 1's text is swapped for another before the text is
            ' parsed into ExtraFactors.
            If i.Contains(StringTable.ReadString(37525)) Then
                i = Replace(i, StringTable.ReadString(37525), StringTable.ReadString(1192245))
            End If
            ModelBuilder2.ParseFactors(i, Height, 0, Volume, ExtraFactors, False, "")
            ' Exactly one extra factor is accepted, with its count in Volume; zero or several stop
            ' with a remark.
            If Volume <> 1 Then
                PrimaryCell.Remark = StringTable.ReadString(1199996)
                GoTo ErrExitRtn
            End If

            ProcDataHelpers.InitializeFactors(PanelObjects(2).V(0), 0, 0, PrimaryCell.Code, SecondaryFactors)
            ' Only the first secondary factor is used, so a nonzero count is collapsed to 1.
            ' FormatCode takes that factor's display name.
            If PrimaryCell.Code > 0 Then
                PrimaryCell.Code = 1
                FormatCode = ProcDataHelpers.GetVarDisplayName(SecondaryFactors(1), Checkpoint, 0)
            End If
            ProcDataHelpers.InitializeFactors(PanelObjects(6).V(0), 0, 0, PrimaryCell.Stride, AllFactors)
            ' Same collapse as for Code: Stride becomes a 0/1 flag meaning AllFactors(1) is added.
            If PrimaryCell.Stride > 0 Then
                PrimaryCell.Stride = 1
            End If

            ' Position counts in Vars. For example, Version 2, Retries 1, Code 1 and Stride 1 give
            ' Mode 6, Pages 4 (the extra factor's position), Observations 5 and Stop 6. Stop stays
            ' 0 without a Stride factor.
            PrimaryCell.Mode = PrimaryCell.Version + PrimaryCell.Retries + 1 + PrimaryCell.Code + PrimaryCell.Stride
            PrimaryCell.Pages = PrimaryCell.Version + PrimaryCell.Retries + 1
            If PrimaryCell.Stride > 0 Then
                PrimaryCell.[Stop] = PrimaryCell.Mode
            Else
                PrimaryCell.[Stop] = 0
            End If
            PrimaryCell.Observations = PrimaryCell.Version + PrimaryCell.Retries + 1 + PrimaryCell.Code
            ' Sized 0..Mode, and filling starts at index 1.
            ReDim PrimaryCell.Model.Vars(PrimaryCell.Mode)

            ' The Version field is used here only as a running write position. The counts stay in
            ' PrimaryCell.Version and PrimaryCell.Retries.
            Version = 0
            For [Step] = 1 To PrimaryCell.Version
                Version = Version + 1
                PrimaryCell.Model.Vars(Version) = CType(TertiaryFactors([Step]).Clone, Global.Reporting.Factors.FactorType)
                ' The Fixed codes tag each entry's role: 1 for TertiaryFactors, 2 for Factors, 3
                ' for the extra factor, and 4 for the optional secondary and AllFactors entries.
                PrimaryCell.Model.Vars(Version).Fixed = 1
            Next

            For [Step] = 1 To PrimaryCell.Retries
                Version = Version + 1
                PrimaryCell.Model.Vars(Version) = CType(Factors([Step]).Clone, Global.Reporting.Factors.FactorType)
                PrimaryCell.Model.Vars(Version).Fixed = 2
            Next

            Version = Version + 1
            ' The extra factor always lands at index NumXVars + 1, which equals PrimaryCell.Pages.
            PrimaryCell.Model.Vars(Version) = CType(ExtraFactors(1).Clone, Global.Reporting.Factors.FactorType)
            PrimaryCell.Model.Vars(Version).Fixed = 3

            If PrimaryCell.Code > 0 Then
                Version = Version + 1
                PrimaryCell.Model.Vars(Version) = CType(SecondaryFactors(1).Clone, Global.Reporting.Factors.FactorType)
                PrimaryCell.Model.Vars(Version).Fixed = 4
            End If

            If PrimaryCell.Stride > 0 Then
                Version = Version + 1
                PrimaryCell.Model.Vars(Version) = CType(AllFactors(1).Clone, Global.Reporting.Factors.FactorType)
                PrimaryCell.Model.Vars(Version).Fixed = 4
            End If

            ' Row acts as a flag. It becomes 1 if the extra factor's VarNo matches any X variable
            ' in positions 1..NumXVars, and such a duplicate stops the run.
            Cursor = PrimaryCell.Model.NumXVars + 1
            Row = 0
            For Version = 1 To PrimaryCell.Model.NumXVars
                If ExtraFactors(1).Var.VarNo = PrimaryCell.Model.Vars(Version).Var.VarNo Then
                    Row = 1
                End If
            Next

            If Row = 1 Then
                PrimaryCell.Remark = StringTable.ReadString(1192331)
                GoTo ErrExitRtn
            End If

            ReDim PrimaryCell.Model.VLab(PrimaryCell.Mode)
            PrimaryCell.Model.VLab(0) = StringTable.ReadString(341265)
            ' Resets the extra-factor entry and each Factors entry (positions
            ' Version+1..Version+Retries) before their labels and Values copies are taken.
            ProcDataHelpers.ResetVariable(PrimaryCell.Model.Vars(PrimaryCell.Pages))
            For [Step] = 1 To PrimaryCell.Retries
                ProcDataHelpers.ResetVariable(PrimaryCell.Model.Vars(PrimaryCell.Version + [Step]))
            Next
            ReDim Values(PrimaryCell.Mode)
            Zoom = 0
            ' Fills the labels and Values copies for positions 1..Mode, and leaves Zoom holding
            ' the largest VarNo among them.
            For [Step] = 1 To PrimaryCell.Mode
                PrimaryCell.Model.VLab([Step]) = ProcDataHelpers.GetVarDisplayName(PrimaryCell.Model.Vars([Step]), Checkpoint, 0)
                Values([Step]) = CType(PrimaryCell.Model.Vars([Step]).Var.Clone, Global.Reporting.Values.ValueType)
                If [Step] = PrimaryCell.Pages Then Values([Step]).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                ' For example, with Version 2 and Retries 1, positions 3 (a Factors entry) and 4
                ' (Pages) are marked TextOrNumeric.
                If ([Step] > PrimaryCell.Version And [Step] <= PrimaryCell.Model.NumXVars) Then Values([Step]).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                If Zoom < PrimaryCell.Model.Vars([Step]).Var.VarNo Then
                    Zoom = PrimaryCell.Model.Vars([Step]).Var.VarNo
                End If
            Next

            ' Slot 22 values 0–3 map to MaxOrder 1–4, 4 maps to 0 and 5 maps to 5. Any other value
            ' leaves MaxOrder as it was.
            Select Case PanelObjects(22).V(0)
                Case 0
                    PrimaryCell.Model.MaxOrder = 1
                Case 1
                    PrimaryCell.Model.MaxOrder = 2
                Case 2
                    PrimaryCell.Model.MaxOrder = 3
                Case 3
                    PrimaryCell.Model.MaxOrder = 4
                Case 4
                    PrimaryCell.Model.MaxOrder = 0
                Case 5
                    PrimaryCell.Model.MaxOrder = 5
            End Select

            ' MaxOrder 0–4 builds InModel automatically. Any other MaxOrder takes the formula text
            ' from slot 23 and replaces MaxOrder with slot 24's value.
            Select Case PrimaryCell.Model.MaxOrder
                Case 0, 1, 2, 3, 4
                    SolverRoutines.BuildInModelPlain(PrimaryCell.Model)
                Case Else
                    PrimaryCell.Model.InModel = CStr(PanelObjects(23).V(0))
                    PrimaryCell.Model.MaxOrder = CInt(SpecialFunctions.ToDouble2(PanelObjects(24).V(0)))
            End Select
            PrimaryCell.Model.InModel = UCase(PrimaryCell.Model.InModel)

            ' After uppercasing, two string-table substrings are replaced by the same text
            ' repeatedly until the formula stops changing.
            PrimaryCell.Model.InModel = ListSamples.ReplaceUntilStable(PrimaryCell.Model.InModel, StringTable.ReadString(293051), StringTable.ReadString(50523))
            PrimaryCell.Model.InModel = ListSamples.ReplaceUntilStable(PrimaryCell.Model.InModel, StringTable.ReadString(280206), StringTable.ReadString(50523))

            ' The formula is parsed only after Vars and VLab are complete. A nonempty FormError
            ' stops the run with that text as the remark.
            ModelFitting.ParseModelFormula(PrimaryCell.Model)
            If Len(PrimaryCell.Model.FormError) > 0 Then
                PrimaryCell.Remark = PrimaryCell.Model.FormError
                GoTo ErrExitRtn
            End If

            ' These are the class fields Retries and Nesting, separate from PrimaryCell.Retries.
            Retries = CInt(PanelObjects(12).V(0))
            Nesting = CInt(PanelObjects(20).V(0))

            ' Upper is set when any of slots 5, 128, 138 or 139 is 1. These are the same slots
            ' that later trigger WriteSectionResults and the three extra reports.
            If (PanelObjects(5).V(0) = 1 Or PanelObjects(128).V(0) = 1 Or PanelObjects(138).V(0) = 1 Or PanelObjects(139).V(0) = 1) Then
                PrimaryCell.Upper = 1
            Else
                PrimaryCell.Upper = 0
            End If

            Multiplier = 0
            ' Slot 43 also triggers WriteColumnBlocks further down.
            If (PanelObjects(43).V(0) = 1) Then
                PrimaryCell.Slot = 1
            Else
                PrimaryCell.Slot = 0
            End If
            PrimaryCell.Rounds = 0

            AutoReportModule.ResetDocumentState(ElementKind)

            ' Turn is 0 only when both slots 38 and 168 are 0. Those slots later gate
            ' WriteTermTable and WriteTermPlot.
            If (PanelObjects(38).V(0) = 0 And PanelObjects(168).V(0) = 0) Then
                Turn = 0
            Else
                Turn = 1
            End If

            ' The stages run in this order. A Remark left after RunAnalysis or Run stops the run
            ' before any output, but PrepareAnalysis is not followed by a Remark check.
            Call PrepareAnalysis()

            Call RunAnalysis()
            If Len(PrimaryCell.Remark) > 0 Then GoTo ErrExitRtn

            Call Run()
            If Len(PrimaryCell.Remark) > 0 Then GoTo ErrExitRtn

            Call PopulateLabel()
            If PanelObjects(36).V(0) = 1 Then Call WriteHeader()
            If PanelObjects(37).V(0) = 1 Then Call WriteSummary()
            If PanelObjects(12).V(0) = 1 And PrimaryCell.Timeout <> 0 Then Call WriteGroupReport()
            If PanelObjects(127).V(0) = 1 And PrimaryCell.Timeout <> 0 Then Call WriteGroupPlots()
            ' WriteDetailReport can run up to three times, once for each enabled slot, with
            ' Revision 1, 2 and 3.
            If PanelObjects(33).V(0) = 1 Then
                PrimaryCell.Revision = 1
                Call WriteDetailReport()
            End If
            If PanelObjects(34).V(0) = 1 Then
                PrimaryCell.Revision = 2
                Call WriteDetailReport()
            End If
            If PanelObjects(35).V(0) = 1 Then
                PrimaryCell.Revision = 3
                Call WriteDetailReport()
            End If
            If PanelObjects(188).V(0) = 1 Then Call WriteMetadataPage()
            If PrimaryCell.Timeout = 0 Then
                If PanelObjects(38).V(0) = 1 Then Call WriteTermTable()
                If PanelObjects(168).V(0) = 1 Then Call WriteTermPlot()
            End If
            If PanelObjects(20).V(0) = 1 Then
                PrimaryCell.Revision = 1
                Call BuildDataTable()
            End If
            ' The second data table needs a Stride factor, because Stop is nonzero only when
            ' Stride was set.
            If PanelObjects(166).V(0) = 1 And PrimaryCell.[Stop] > 0 Then
                PrimaryCell.Revision = 2
                Call BuildDataTable()
            End If
            If PanelObjects(5).V(0) = 1 Then Call WriteSectionResults()
            Call WriteModelReport()

            Slot = 1
            ' Slot 13 options 1–3 write a single revision each. Option 4 writes revisions 2 and
            ' then 3.
            Select Case PanelObjects(13).V(0)
                Case 1
                    PrimaryCell.Revision = 1
                    Call WriteObservationRows()
                Case 2
                    PrimaryCell.Revision = 2
                    Call WriteObservationRows()
                Case 3
                    PrimaryCell.Revision = 3
                    Call WriteObservationRows()
                Case 4
                    PrimaryCell.Revision = 2
                    Call WriteObservationRows()
                    PrimaryCell.Revision = 3
                    Call WriteObservationRows()
            End Select

            ' Same pattern, shifted: options 1–3 use Revision 4–6, and option 4 runs 5 and then 6.
            Select Case PanelObjects(39).V(0)
                Case 1
                    PrimaryCell.Revision = 4
                    Call PaginateRows()
                Case 2
                    PrimaryCell.Revision = 5
                    Call PaginateRows()
                Case 3
                    PrimaryCell.Revision = 6
                    Call PaginateRows()
                Case 4
                    PrimaryCell.Revision = 5
                    Call PaginateRows()
                    PrimaryCell.Revision = 6
                    Call PaginateRows()
            End Select

            ' Same pattern with Revision 14–16, where option 4 runs 15 and then 16.
            Select Case PanelObjects(167).V(0)
                Case 1
                    PrimaryCell.Revision = 14
                    Call PaginateRows()
                Case 2
                    PrimaryCell.Revision = 15
                    Call PaginateRows()
                Case 3
                    PrimaryCell.Revision = 16
                    Call PaginateRows()
                Case 4
                    PrimaryCell.Revision = 15
                    Call PaginateRows()
                    PrimaryCell.Revision = 16
                    Call PaginateRows()
            End Select

            Slot = 1
            If (PanelObjects(42).V(0) = 1) Then
                PrimaryCell.Revision = 7
                Call WriteObservationRows()
            End If
            If (PanelObjects(43).V(0) = 1) Then
                PrimaryCell.Revision = 8
                Call WriteColumnBlocks()
            End If
            If (PanelObjects(45).V(0) = 1) Then
                PrimaryCell.Revision = 9
                Call ComputeSpans()
            End If
            If (PanelObjects(46).V(0) = 1) Then
                PrimaryCell.Revision = 10
                Call ComputeSpans()
            End If

            ' Multiplier is reset before the plot and extra-report blocks, so the check before
            ' SyncState reflects only what these later calls set.
            Multiplier = 0
            If PanelObjects(50).V(0) = 1 Then
                ' Plots one chart per active X in _subModel. The entry at index 1 is skipped when
                ' the model has an intercept. Cancellation is polled before each chart.
                For ActiveXIndex = 1 To _subModel.NumActiveXs
                    PrimaryCell.Survivors = _subModel.IXD(ActiveXIndex)
                    If Not (PrimaryCell.Model.Intercept = 1 And PrimaryCell.Survivors = 1) Then
                        ChartHelpers.PollForCancel()
                        PlotVariable(PrimaryCell.Survivors, 3, 104, 105, 9)
                    End If
                Next
            End If

            If PanelObjects(47).V(0) = 1 Then
                ' A heading line from the string table goes into the notes box before each group
                ' of plots.
                StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(1192518))
                PrimaryCell.Revision = 0
                For ActiveXIndex = 1 To _subModel.NumActiveXs
                    PrimaryCell.Survivors = _subModel.IXD(ActiveXIndex)
                    If Not (PrimaryCell.Model.Intercept = 1 And PrimaryCell.Survivors = 1) Then
                        ChartHelpers.PollForCancel()
                        PlotVariable(PrimaryCell.Survivors, 0, 108, 109, 9)
                    End If
                Next
            End If

            If PanelObjects(51).V(0) = 1 Then
                StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(1192571))
                PrimaryCell.Revision = 1
                For ActiveXIndex = 1 To _subModel.NumActiveXs
                    PrimaryCell.Survivors = _subModel.IXD(ActiveXIndex)
                    If Not (PrimaryCell.Model.Intercept = 1 And PrimaryCell.Survivors = 1) Then
                        ChartHelpers.PollForCancel()
                        PlotVariable(PrimaryCell.Survivors, 1, 108, 109, 9)
                    End If
                Next
            End If

            If PanelObjects(52).V(0) = 1 Then
                PrimaryCell.Revision = 2
                StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(1192642))
                For ActiveXIndex = 1 To _subModel.NumActiveXs
                    PrimaryCell.Survivors = _subModel.IXD(ActiveXIndex)
                    If Not (PrimaryCell.Model.Intercept = 1 And PrimaryCell.Survivors = 1) Then
                        ChartHelpers.PollForCancel()
                        PlotVariable(PrimaryCell.Survivors, 2, 108, 109, 9)
                    End If
                Next
            End If

            If (PanelObjects(128).V(0) = 1) Then
                WriteExtraReport()
            End If
            If (PanelObjects(138).V(0) = 1) Then
                WriteSecondExtraReport()
            End If
            If (PanelObjects(139).V(0) = 1) Then
                WriteThirdExtraReport()
            End If

            ' SyncState runs only when a preceding call raised Multiplier above zero. The section
            ' list is read afterwards in either case.
            If Multiplier > 0 Then
                ElementKind.FirstSectionTitle = 1
                AutoReportModule.SyncState(Multiplier, Captions(19), 19, 19, 3, Headings, Bands, Captions, Rulers, _sections, ElementKind)
            End If
            AutoReportModule.ReadSectionList(Cycle, Bands, _sections, Captions)

            Panel.BuildProcSettingsReport(1, ElementKind)
' Reached on success and through Resume from DimErr. It restores the output view and the cursor.
NormExit:
            AutoReportModule.RestoreOutputView(True)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
DimErr:
            System.Windows.Forms.Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            ' Resume clears the error state before leaving through NormExit.
            Resume NormExit
' The validation path resets only the cursor and then shows PrimaryCell.Remark as a fatal message.
ErrExitRtn:
            System.Windows.Forms.Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(PrimaryCell.Remark)
        End Sub
    End Class
End Namespace
