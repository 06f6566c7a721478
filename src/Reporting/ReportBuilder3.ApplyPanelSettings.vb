' Reads a report's settings from a panel's object array into the builder's shared fields, then
' writes comparison reports in one of two section modes. In the hidden mode it loads break and
' factor variables from the panel. It then runs every pairing of a primary and a secondary factor,
' computing breaks, filling the page title lines, optionally building a break table and writing a
' comparison report. The shown mode does a single pass with two fixed factor slots. The global
' value font size and right margin are saved first and restored at both exits, and the cursor is
' reset there too; runtime errors are reported and resume at the normal exit, while validation
' failures show a fatal message.
Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder3

        Friend Sub ApplyPanelSettings(ByRef procedureId As Integer, ByRef panelObjs() As Reporting2.PanelObjType, ByRef panelForm As ZENDEZO.PanelFrm)
            Dim tokens() As String = Nothing
            Dim numTokens As Integer
            Dim itemNo As Integer
            Dim optionNo As Integer
            Dim tokenNo As Integer

            ' Every later read in this method goes through the PanelObjects and Panel2 fields
            ' rather than the parameters, which are never reassigned.
            PanelObjects = panelObjs
            Panel2 = panelForm
            AutoReportModule.InitRuler(HeKind.TitleRuler)
            GlobalSettings.UpdateErrorCode = 0
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0
            ' Serial and Checksum hold the global value font size and right margin so L0 and L2
            ' can put them back; the shown mode zeroes both globals before writing its report.
            Serial = GlobalSettings.ValueFontSize
            Checksum = GlobalSettings.RightMarginValue

            StyleMapper.AppendLine(Panel2.RichTextBox_Notes, GlobalSettings.UpdateMessages(110))

            ' From here a runtime error jumps to L1, which reports it and resumes at L0, so the
            ' saved globals and cursor are still restored.
            On Error GoTo L1

            MatPrintExtra.Procedure = 0
            Call StringTables2.LoadStringTable(procedureId, Headers)
            ChartHelpers.PollForCancel()

            ' The mode read from panel object 110 is tested twice: once to load variables and once
            ' to produce the output.
            SectionInfo = CType(PanelObjects(110).V(0), SectionInfoType)

            Select Case SectionInfo

                Case SectionInfoType.Hidden
                    Call ListSamples.LoadDefaultSizes(BreakParameters(1).VariableNames, BreakParameters(1).ValueLabels)
                    Lag = CInt(PanelObjects(23).V(0))
                    Cover = 0
                    ' Cover counts the non-blank entries of panel objects 24 to 28 and packs them
                    ' into Items from index 1 with no gaps; if only 24 and 26 hold text, Cover
                    ' becomes 2 and those two fill Items(1) and Items(2).
                    For itemNo = 1 To 5
                        Context = Trim(CStr(PanelObjects(23 + itemNo).V(0)))
                        If Len(Context) > 0 Then
                            Cover = Cover + 1
                            Items(Cover) = Context
                        End If
                    Next itemNo

                    Unit = Trim(CStr(PanelObjects(75).V(0)))
                    ' A unit that is blank after trimming falls back to a string from the string
                    ' table.
                    If Len(Unit) = 0 Then
                        Unit = StringTable.ReadString(388165)
                    End If

                    BreakParameters(1).Freq.VarNo = SpecParser.ParseSingleIndex(0, PanelObjects(22).V(0))

                    Call FactorVariableBuilder.LoadBreakVariables(9, 14, 15, 16, 17, 18, 19, 20, 21, BreakParameters(1), Factors, Cover, Items, PanelObjects)

                    ' The second parameter set is taken from Clone of the first only after the
                    ' break variables are loaded, so both start from the same break setup before
                    ' the next call loads the second set's own Y variables.
                    BreakParameters(2) = CType(BreakParameters(1).Clone(), Reporting2.BreakParmType)

                    ' The two calls use different panel indices to fill the primary and secondary
                    ' factor lists, bar counts and axis fields; the Y counts they leave in each
                    ' parameter set drive the nested loops further down.
                    Call FactorVariableBuilder.LoadPanelVariables(90, 91, 3, 120, 121, 5, 1, 2, 2, 50, BreakParameters(1), PrimaryFactors, Bars(1), AxisY, Cover, Items, PanelObjects)
                    Call FactorVariableBuilder.LoadPanelVariables(92, 93, 8, 122, 123, 10, 6, 7, 7, 50, BreakParameters(2), SecondaryFactors, Bars(2), Anchor, Cover, Items, PanelObjects)

                    ChartHelpers.PollForCancel()

                    ' With no Y variables in either set there is nothing to pair, so Label gets a
                    ' message and control jumps to L2, which shows it as fatal and writes no
                    ' report.
                    If BreakParameters(1).NumYVars <= 0 Then
                        Label = StringTable.ReadString(1405883)
                        GoTo L2
                    End If

                    If BreakParameters(2).NumYVars <= 0 Then
                        Label = StringTable.ReadString(1405978)
                        GoTo L2
                    End If

                ' Shown mode has no break or frequency variables, and the variable count is fixed
                ' at 2, one per factor slot.
                Case SectionInfoType.Shown
                    Lag = 0
                    Cover = 0
                    BreakParameters(1).Freq.VarNo = 0
                    BreakParameters(1).NumBreakVars = 0
                    BreakParameters(2) = CType(BreakParameters(1).Clone(), Reporting2.BreakParmType)
                    BreakParameters(1).NumVars = 2
            End Select

            _threshold = SpecialFunctions.ToDouble2(PanelObjects(4).V(0))
            ' The threshold must lie strictly between 0 and 1; for example 5 or 0 becomes 0.05,
            ' while 0.01 is kept.
            _threshold = If(_threshold <= 0.0# Or _threshold >= 1.0#, 0.05, _threshold)

            Sheet = CInt(PanelObjects(61).V(0))
            Column = CInt(PanelObjects(60).V(0))
            Joint = CInt(PanelObjects(37).V(0))
            Support = CInt(PanelObjects(40).V(0))
            Member = CInt(PanelObjects(65).V(0))
            Connection = CInt(PanelObjects(62).V(0))

            Call ReadPrecisionSettings()
            ' Panel becomes 0 or 1 from the precision mode that ReadPrecisionSettings leaves in
            ' Material.
            If Material.PrecisionMode = 0 Then
                Panel = 0
            Else
                Panel = 1
            End If

            Segment = CInt(PanelObjects(63).V(0))
            Node = CInt(PanelObjects(97).V(0))
            Element = CInt(PanelObjects(98).V(0))
            Block = CInt(PanelObjects(99).V(0))
            Plate = CInt(PanelObjects(36).V(0))
            Anchorage = CInt(PanelObjects(89).V(0))

            Proportion = SpecialFunctions.ToDouble2(PanelObjects(32).V(0))
            ' Proportion is a percentage kept strictly inside 0 to 100; for example 100 or -3
            ' becomes 95.
            If Proportion <= 0.0# Or Proportion >= 100.0# Then
                Proportion = 95.0#
            End If

            Line = CInt(PanelObjects(41).V(0))
            Web = CInt(PanelObjects(74).V(0))
            Flange = CInt(PanelObjects(64).V(0))
            Rib = CInt(PanelObjects(29).V(0))

            Hole = CInt(PanelObjects(182).V(0))
            ' Indices 1 to 8 of each array come from consecutive panel objects: 52–59, 66–73,
            ' 76–83 and 183–190.
            For optionNo = 1 To 8
                HoleIndices(optionNo) = CInt(PanelObjects(optionNo + 51).V(0))
                Elements(optionNo) = CInt(PanelObjects(optionNo + 65).V(0))
                Steps(optionNo) = CInt(PanelObjects(optionNo + 75).V(0))
                Nodes(optionNo) = CInt(PanelObjects(optionNo + 182).V(0))
            Next optionNo

            Cycle = 0
            Floor = CInt(PanelObjects(43).V(0))
            ' The stored justify value is shifted up by one, so a panel value of 0 becomes type 1.
            MatPrintExtra.ColumnJustifyType = CInt(PanelObjects(33).V(0) + 1)
            MatPrintExtra.ColumnWidthType = CInt(PanelObjects(34).V(0))

            ' NormalizeAndSplit returns the token count and the tokens are read from index 1, so
            ' the widths array is sized to that count and index 0 is never filled; each width is
            ' the absolute value passed through DaysToMinutes and stored as Single.
            numTokens = SeriesModule.NormalizeAndSplit(CStr(PanelObjects(39).V(0)), tokens)

            ReDim MatPrintExtra.CustomColumnWidths(numTokens)
            For tokenNo = 1 To numTokens
                MatPrintExtra.CustomColumnWidths(tokenNo) = CSng(ChartHelpers.DaysToMinutes(Math.Abs(SpecialFunctions.ToDouble2(tokens(tokenNo)))))
            Next tokenNo

            Index = 1
            Xpos = CInt(PanelObjects(35).V(0))
            DecimalPlaces = 2

            ' All patterns use two decimal places, and several slots share a panel object: slots 2
            ' to 4 use 45, slots 7 and 8 and Footnote use 47, slot 6 and Subtitle use 48.
            Names(1) = ListSamples.BuildPatternForLevel(PanelObjects(44).V(0), DecimalPlaces)
            Names(2) = ListSamples.BuildPatternForLevel(PanelObjects(45).V(0), DecimalPlaces)
            Names(3) = ListSamples.BuildPatternForLevel(PanelObjects(45).V(0), DecimalPlaces)
            Names(4) = ListSamples.BuildPatternForLevel(PanelObjects(45).V(0), DecimalPlaces)
            Names(5) = ListSamples.BuildPatternForLevel(PanelObjects(46).V(0), DecimalPlaces)
            Names(6) = ListSamples.BuildPatternForLevel(PanelObjects(48).V(0), DecimalPlaces)
            Names(7) = ListSamples.BuildPatternForLevel(PanelObjects(47).V(0), DecimalPlaces)
            Names(8) = ListSamples.BuildPatternForLevel(PanelObjects(47).V(0), DecimalPlaces)
            Footnote = ListSamples.BuildPatternForLevel(PanelObjects(47).V(0), DecimalPlaces)
            Subtitle = ListSamples.BuildPatternForLevel(PanelObjects(48).V(0), DecimalPlaces)
            Summary = ListSamples.BuildPatternForLevel(PanelObjects(49).V(0), DecimalPlaces)

            ' Document state and rulers are reset only after every setting has been read and
            ' before any output is written.
            Call AutoReportModule.ResetDocumentState(HeKind)
            Call InitRulers()

            Select Case SectionInfo

                Case SectionInfoType.Hidden
                    Spacer = ProcDataHelpers.GetNonEmptyRowCount()
                    Stage = 1
                    Pass = Spacer

                    StyleMapper.AppendLine(Panel2.RichTextBox_Notes, GlobalSettings.UpdateMessages(114))

                    Call AutoReportModule.ResetPageTitle(HeKind.Ptt)
                    GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

                    ' The first AxisX factor slots hold break variables, Flags (AxisX+1) the
                    ' primary factor and Extent (AxisX+2) the secondary; with 3 break variables
                    ' the slots are 4 and 5 and NumVars is 5. ReDim Preserve keeps the break
                    ' factors already loaded.
                    AxisX = BreakParameters(1).NumBreakVars
                    BreakParameters(1).NumVars = AxisX + 2
                    ReDim Preserve Factors(BreakParameters(1).NumVars)

                    ' Variable ranges are computed only for a factor list whose bar count is
                    ' positive.
                    If Bars(1) > 0 Then
                        Call FactorVariableBuilder.ComputeVariableRanges(Bars(1), AxisY, PrimaryFactors, Panel2)
                    End If

                    If Bars(2) > 0 Then
                        Call FactorVariableBuilder.ComputeVariableRanges(Bars(2), Anchor, SecondaryFactors, Panel2)
                    End If

                    Flags = AxisX + 1
                    Extent = AxisX + 2

                    StyleMapper.AppendLine(Panel2.RichTextBox_Notes, StringTable.ReadString(919438))

                    ' Every primary Y factor is paired with every secondary one, so 2 primary and
                    ' 3 secondary give 6 break computations and 6 reports; only the secondary slot
                    ' changes in the inner loop.
                    For MaxIndex = 1 To BreakParameters(1).NumYVars
                        Factors(Flags) = CType(PrimaryFactors(MaxIndex).Clone(), Global.Reporting.Factors.FactorType)

                        For Shift = 1 To BreakParameters(2).NumYVars
                            Factors(Extent) = CType(SecondaryFactors(Shift).Clone(), Global.Reporting.Factors.FactorType)

                            ChartHelpers.PollForCancel()

                            Call StatisticsCalculator.ComputeBreaks(BreakParameters(1), Factors, ResultGrid, Spacing, GridValues, IndexList, Panel2)

                            ' The sheet reserves six rows beyond the number of breaks just
                            ' computed.
                            GlobalSettings.CurrentSheetFormat.ExtraRows = BreakParameters(1).NumBreaks + 6
                            HeKind.Ptt.Title = StringTable.ReadString(892887)

                            ' The frequency title line is set only when a frequency variable was
                            ' chosen.
                            If BreakParameters(1).Freq.VarNo > 0 Then
                                HeKind.Ptt.Line1a = StringTable.ReadString(568275)
                                HeKind.Ptt.Line1b = ProcDataHelpers.FormatValueLabel(BreakParameters(1).VariableNames, 0.0#, 0, BreakParameters(1).Freq.VarNo)
                            End If

                            StyleMapper.AppendLine(Panel2.RichTextBox_Notes, StringTable.ReadString(1108876))

                            HeKind.Ptt.Line3a = StringTable.ReadString(671816)
                            CaptionSuffix = ProcDataHelpers.FormatValueLabel(BreakParameters(1).VariableNames, 0.0#, 0, SecondaryFactors(Shift).Var.VarNo)
                            HeKind.Ptt.Line3b = CaptionSuffix

                            HeKind.Ptt.Line4a = StringTable.ReadString(672045)
                            Heading = ProcDataHelpers.FormatValueLabel(BreakParameters(1).VariableNames, 0.0#, 0, PrimaryFactors(MaxIndex).Var.VarNo)
                            HeKind.Ptt.Line4b = Heading

                            ' Path joins the secondary label, a separator string and the primary
                            ' label in that order.
                            Path = CaptionSuffix & StringTable.ReadString(536190) & Heading

                            ' When the sheet option is on, the break table is written and both
                            ' sheet flags are set to -1 before the page break.
                            If Sheet <> 0 Then
                                Call BuildBreakTable()
                                GlobalSettings.CurrentSheetFormat.EndIndex = -1
                                GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                                Call AutoReportModule.HandlePageBreak(HeKind)
                            End If

                            ' Line2a is set after the table and before the report, and only when
                            ' break variables exist.
                            If BreakParameters(1).NumBreakVars > 0 Then
                                HeKind.Ptt.Line2a = StringTable.ReadString(822335)
                            End If

                            Call WriteComparisonReport()
                        Next Shift
                    Next MaxIndex

                Case SectionInfoType.Shown
                    ' These globals stay zero while the shown report is written and are put back
                    ' from Serial and Checksum at L0 or L2.
                    GlobalSettings.ValueFontSize = 0
                    GlobalSettings.RightMarginValue = 0

                    StyleMapper.AppendLine(Panel2.RichTextBox_Notes, GlobalSettings.UpdateMessages(114))

                    Call AutoReportModule.ResetPageTitle(HeKind.Ptt)
                    GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

                    AxisX = 0
                    BreakParameters(1).NumVars = 2
                    ReDim Preserve Factors(BreakParameters(1).NumVars)

                    Flags = 1
                    Extent = 2

                    StyleMapper.AppendLine(Panel2.RichTextBox_Notes, StringTable.ReadString(919438))

                    ChartHelpers.PollForCancel()

                    Call StatisticsCalculator.ComputeBreaks(BreakParameters(1), Factors, ResultGrid, Spacing, GridValues, IndexList, Panel2)
                    ' A non-empty Label after the break computation ends the shown mode at L2 with
                    ' a fatal message.
                    If Label <> "" Then GoTo L2

                    StyleMapper.AppendLine(Panel2.RichTextBox_Notes, StringTable.ReadString(1108876))

                    GlobalSettings.CurrentSheetFormat.ExtraRows = BreakParameters(1).NumBreaks + 6
                    HeKind.Ptt.Title = StringTable.ReadString(892887)

                    HeKind.Ptt.Line3a = StringTable.ReadString(671816)
                    ' Shown mode takes its captions from the VarName of slots 2 and 1 instead of
                    ' formatted value labels.
                    CaptionSuffix = Factors(Extent).VarName
                    HeKind.Ptt.Line3b = CaptionSuffix

                    HeKind.Ptt.Line4a = StringTable.ReadString(672045)
                    Heading = Factors(Flags).VarName
                    HeKind.Ptt.Line4b = Heading

                    Path = CaptionSuffix & StringTable.ReadString(536190) & Heading

                    ' Unlike hidden mode, no page break follows the table; a section title is
                    ' written only if needed.
                    If Sheet <> 0 Then
                        Call BuildBreakTable()
                        Call AutoReportModule.WriteSectionTitleIfNeeded(HeKind)
                    End If

                    Call WriteComparisonReport()
            End Select

            ChartHelpers.PollForCancel()

            ' Once all reports are written, the section list is read and the procedure settings
            ' report is built on the panel.
            Call AutoReportModule.ReadSectionList(0, Decimals, SectionLists, Headers)
            Call Panel2.BuildProcSettingsReport(1, HeKind)

' L0 is reached by normal completion and by Resume from L1; it restores the two globals, the
' output view and the cursor.
L0:
            GlobalSettings.ValueFontSize = Serial
            GlobalSettings.RightMarginValue = Checksum
            Call AutoReportModule.RestoreOutputView(True)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub

L1:
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Call SeriesModule.ShowErrorMessage()
            Resume L0

' L2 is reached only by GoTo; it restores the two globals and the cursor but not the output view,
' then shows Label as a fatal message.
L2:
            GlobalSettings.ValueFontSize = Serial
            GlobalSettings.RightMarginValue = Checksum
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Call SeriesModule.ShowFatalMessage(Label)
        End Sub

    End Class
End Namespace
