' Runs a two-sample comparison report, either over every pair of listed variables or over every
' pair of break groups within each variable. It reads the options from the panel objects into
' class-level fields and resolves the variables and break factors. Then, for each pair, it calls
' the test or summary routine, allocates chart names and writes the section and normality reports.
' It inserts a page break between pairs and polls for cancellation between steps. Finally it
' writes the endnotes and the settings report and restores the cursor and output view.
Namespace Reporting

    Partial Friend NotInheritable Class BoxPlotReport

        ''' <summary>
        ''' Option values are read by fixed indexes into cPanel, each through element V(0), so the
        ''' caller must pass a fully populated panel array.
        ''' </summary>
        Friend Sub RunBreakAnalysis(ByRef iMode As Integer, ByRef cPanel() As Reporting2.PanelObjType, ByRef frmPanel As ZENDEZO.PanelFrm)

            Dim wmfNames As RegressionModule.WmfNameType
            Dim breakWmfNames As RegressionModule.WmfNameType

            ' Kept in class-level fields so the other members of this partial class can reach the
            ' panel and form without parameters.
            PanelObjects = cPanel
            ReportPanel = frmPanel
            AutoReportModule.InitRuler(ReportWriter.TitleRuler)
            ' Resizing these shared arrays on each run clears any state left from a previous
            ' report.
            ReDim Labels1(4)
            ReDim PlotSpecs(0)
            ReDim Factors(5)
            ReDim FactorValues(1, 1)
            ReDim SectionLists(1)

            'Setup Error Handling
            On Error GoTo ErrorHandler

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            GlobalSettings.UpdateErrorCode = 0
            StringTables2.LoadStringTable(iMode, Messages)

            ' The formats are built from whatever value DecimalPlaces holds at this point, before
            ' it is assigned further down.
            NumberFormat = ListSamples.BuildPatternForLevel(PanelObjects(151).V(0), DecimalPlaces)
            ProbFormat = ListSamples.BuildPatternForLevel(PanelObjects(153).V(0), DecimalPlaces)
            AlphaFormat = ListSamples.BuildPatternForLevel(PanelObjects(154).V(0), DecimalPlaces)
            DeviationFormat = ListSamples.BuildPatternForLevel(PanelObjects(152).V(0), DecimalPlaces)

            ComparisonCount = CInt(PanelObjects(3).V(0))
            InputKind = CType(PanelObjects(122).V(0), ZENDEZO.Enums._InputType)

            ' Any other input kind runs neither branch, so Section3Flag and FactorList keep their
            ' earlier contents.
            Select Case InputKind

                Case ZENDEZO.Enums._InputType.RespColGrpCol
                    ProcDataHelpers.InitializeFactors(PanelObjects(63).V(0), 0, 0, Section3Flag, FactorList)

                Case ZENDEZO.Enums._InputType.TwoCols
                    SavedRow = SpecParser.ParseSingleIndex(1, PanelObjects(123).V(0))
                    Counter1 = SpecParser.ParseSingleIndex(1, PanelObjects(124).V(0))
                    ' Joins the two parsed column indexes with the separator held in string 50523,
                    ' producing a spec string in the same form the single-column branch passes in.
                    ExtraResult = SavedRow.ToString() & StringTable.ReadString(50523) & Counter1.ToString()
                    ProcDataHelpers.InitializeFactors(ExtraResult, 0, 0, Section3Flag, FactorList)

            End Select

            ' The loops below use Section3Flag as the number of variables, so a value of zero or
            ' less leaves nothing to report and jumps to the fatal message.
            If Section3Flag <= 0 Then
                ChiFormat = Messages(70)
                GoTo FatalError
            End If

            CriticalLevel = SpecialFunctions.ToDouble2(PanelObjects(142).V(0))
            FTestAlpha = SpecialFunctions.ToDouble2(PanelObjects(149).V(0))
            ShowOmnibus = CInt(PanelObjects(127).V(0))
            ShowSection1 = CInt(PanelObjects(127).V(0))
            MomentCount = 0

            ' A value of 0 gives mode 2 with a negated absolute hypothesised difference, and 1
            ' gives mode 1 with a positive one. Any other value leaves both fields unchanged.
            Select Case PanelObjects(2).V(0)

                Case 0
                    ReportMode = 2
                    HypoValueDiff = -Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(69).V(0)))

                Case 1
                    ReportMode = 1
                    HypoValueDiff = Math.Abs(SpecialFunctions.ToDouble2(PanelObjects(69).V(0)))

            End Select

            ShowEqualVar = CInt(PanelObjects(129).V(0))
            ShowUnequal = CInt(PanelObjects(130).V(0))
            ShowConfidence = CInt(PanelObjects(131).V(0))
            ShowWmf1 = CInt(PanelObjects(76).V(0))
            ListSamples.LoadDefaultSizes(Counter2, WriteFlag)
            ShowWmf2 = CInt(PanelObjects(77).V(0))
            ShowBoxPlot = CInt(PanelObjects(78).V(0))
            ShowRank = CInt(PanelObjects(75).V(0))
            ShowTies = CInt(PanelObjects(30).V(0))
            ShowZ = CInt(PanelObjects(31).V(0))
            ShowCC = CInt(PanelObjects(32).V(0))

            ' The row range is forced to span at least one row. For example, 0 non-empty rows
            ' still gives StartRow 1 and EndRow 1.
            ObservationCount = ProcDataHelpers.GetNonEmptyRowCount()
            If ObservationCount < 1 Then
                ObservationCount = 1
            End If
            StartRow = 1
            EndRow = ObservationCount

            ' Because DecimalPlaces is set to 0 just before the test, the Else branch is taken and
            ' it ends as 2.
            DecimalPlaces = 0
            If DecimalPlaces = 1 Then
                DecimalPlaces = 0
            Else
                DecimalPlaces = 2
            End If

            Alpha = SpecialFunctions.ToDouble2(PanelObjects(70).V(0))
            ' Converts a percentage level to a tail probability, so a CriticalLevel of 95 gives
            ' 0.05.
            SignificanceAlpha = 1 - CriticalLevel / 100
            ReportTitle = CriticalLevel.ToString()

            'Section 125 Customized to accept specialized reports header
            StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))

            'Section 125 Added to build report header
            AutoReportModule.ResetDocumentState(ReportWriter)

            'Check for multiple breaks
            If InputKind = ZENDEZO.Enums._InputType.RespColGrpCol Then

                ' Break factors are read only for the response/group column layout; the other
                ' layout uses a single empty break spec.
                ProcDataHelpers.InitializeFactors(PanelObjects(126).V(0), 0, 0, Section1Flag, FactorsCopy)
                BreakParms.MaxBreaks = SpecialFunctions.CountCombinations(5, Section1Flag)

                For FactorIndex = 1 To BreakParms.MaxBreaks
                    Factors(FactorIndex).Varin = SpecParser.ParseSingleIndex(0, FactorsCopy(FactorIndex).Var.VarNo.ToString())
                Next

            Else

                BreakParms.MaxBreaks = 1

                For FactorIndex = 1 To BreakParms.MaxBreaks
                    Factors(FactorIndex).Varin = SpecParser.ParseSingleIndex(0, "")
                Next

            End If

            ' NumVars and NumBreaks in BreakParms, which choose the branch and loop bounds below,
            ' are read after this call.
            CellClassifier.MLBreaks(BreakParms, Factors, FactorValues, False, False, 0, True)

            'Section 108a. Output to preview window
            GlobalSettings.CurrentSheetFormat.ExtraRows = 100
            ChartHelpers.PollForCancel()

            ''If there are no break variables...
            If BreakParms.NumVars = 0 Then

                ''If there is only 1 variable in the list ...
                If Section3Flag < 2 Then

                    ''Use normal cursor
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                    ''Exit proceedure
                    Exit Sub

                End If

                ''Report each pair of variables in the list
                For FactorIndex = 1 To Section3Flag

                    For FactorIndex2 = FactorIndex + 1 To Section3Flag
                        ' FactorIndex and FactorIndex2 are not locals, so the called routines can
                        ' see which pair is current.
                        RunTwoSampleTest()
                        ChartHelpers.PollForCancel()
                        ' Each pair gets a fresh set of three chart names, and the same set is
                        ' shared by the section and normality reports.
                        wmfNames.AllocateWmfNames(3)
                        BuildSectionReport(wmfNames)

                        'Section 108a. Output to preview window
                        ChartHelpers.PollForCancel()

                        BuildNormalityReport(wmfNames)

                        'Add A Space When Formatting The Output
                        If FactorIndex < Section3Flag - 1 Or FactorIndex2 < Section3Flag Then
                            GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                            AutoReportModule.HandlePageBreak(ReportWriter)
                            GlobalSettings.CurrentSheetFormat.Anchored = 0
                        End If

                        ChartHelpers.PollForCancel()
                    Next

                Next

            Else

                ''Report each pair of groups for every variable in the list
                For FactorIndex = 1 To Section3Flag

                    For GroupOneCode = 1 To BreakParms.NumBreaks

                        For GroupTwoCode = GroupOneCode + 1 To BreakParms.NumBreaks
                            BuildSummary()
                            ChartHelpers.PollForCancel()
                            breakWmfNames.AllocateWmfNames(3)
                            BuildSectionReport(breakWmfNames)

                            'Section 108a. Output to preview window
                            ChartHelpers.PollForCancel()

                            BuildNormalityReport(breakWmfNames)

                            'Add A Space When Formatting The Output
                            If FactorIndex < Section3Flag Or GroupOneCode < BreakParms.NumBreaks - 1 Or GroupTwoCode < BreakParms.NumBreaks Then
                                GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                                AutoReportModule.HandlePageBreak(ReportWriter)
                                GlobalSettings.CurrentSheetFormat.Anchored = 0
                            End If

                            ChartHelpers.PollForCancel()
                        Next

                    Next

                Next

            End If

            'Section 125 Added to build numbered endnotes at the end of the report
            Call AutoReportModule.ReadSectionList(0, TitleCount, SectionLists, Messages)

            ' Runs after the endnotes, so the settings summary closes the report.
            ReportPanel.BuildProcSettingsReport(1, ReportWriter)

' The normal end and the error handler both pass through here to restore the output view and
' cursor.
ExitProc:
            'Section 148 Introduced to suspend error handling before erturning to ICS
            AutoReportModule.RestoreOutputView(True)

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Exit Sub
ErrorHandler:
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' After the message is shown, Resume clears the error and continues at ExitProc.
            SeriesModule.ShowErrorMessage()
            Resume ExitProc

' Reached only by GoTo, and shows the message taken from Messages(70).
FatalError:
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            SeriesModule.ShowFatalMessage(ChiFormat)

        End Sub

    End Class

End Namespace
