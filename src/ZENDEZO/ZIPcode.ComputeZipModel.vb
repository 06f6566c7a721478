' Runs a two-model regression procedure from the settings on a panel and writes the results into a
' shared report. Settings are read from PanelObjects into the summary record r and checked. Both
' models (index 0 and 1) are then built and the data prepared, labelled and fitted, in that order.
' Report sections and plots follow, each chosen by a panel flag. Class fields set here
' (PanelObjects, ParentPanel, Rulers, SectionLists, FormatStrings, TableFlags, LineIndex,
' ReportBuffer) carry state to the writer methods. Any validation failure puts text in r.FormError
' and jumps to FormErrorExit, and a runtime error jumps to ErrorExit; both paths end at ExitHere.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ZIPcode

    ''' <summary>
    ''' The panel array and form are stored in class fields so that PrepareModelData, FitModel and
    ''' the Write and ShowPlotForm helpers can read them without taking them as parameters.
    ''' </summary>
    Friend Sub ComputeZipModel(ByRef tRow As Integer, ByRef tPanelObj() As Reporting2.PanelObjType, ByRef P As PanelFrm)

        Dim i, J As Integer
        Dim Alpha As Double
        Dim r As ZIPRegSumType
        Dim SubModel As ZIPSubModelType
        Dim WmfNames As RegressionModule.WmfNameType

        ' Sizes Mdl to indices 0 and 1, which are the two models built, labelled and plotted
        ' below.
        ReDim r.Mdl(1)
        PanelObjects = tPanelObj
        ParentPanel = P
        AutoReportModule.InitRuler(ReportBuffer.TitleRuler)
        ' Rulers and SectionLists are passed by reference to every SyncState call near the end, so
        ' they must exist before any section is added.
        ReDim Rulers(14)
        ReDim SectionLists(1)

        Cursor.Current = Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0

        ReDim ColumnHeaders(4)
        ' The error trap starts here, so any runtime error from this point on shows the generic
        ' error message instead of stopping the run.
        On Error GoTo ErrorExit
        LoadResourceStrings()

        r.SSMaxVars = SpecialFunctions.ToDouble2(PanelObjects(12).V(0))
        r.SkipChars = SpecialFunctions.ToDouble2(PanelObjects(188).V(0))
        r.ResType = PanelObjects(16).V(0)
        ' Panel choice 1 to 4 maps to SSType 1 or 2, with 1 and 2 hierarchical and 3 and 4 not.
        ' Any other value gives SSType 0 with no hierarchy.
        Select Case PanelObjects(11).V(0)
            Case 1
                r.SSType = 1
                r.Hierarchical = 1
            Case 2
                r.SSType = 2
                r.Hierarchical = 1
            Case 3
                r.SSType = 1
                r.Hierarchical = 0
            Case 4
                r.SSType = 2
                r.Hierarchical = 0
            Case Else
                r.SSType = 0
                r.Hierarchical = 0
        End Select

        ' A panel value of 1 becomes TableFlags 0 and any other value becomes 2. The value 2 picks
        ' the default number format for abbreviations that are left unset below.
        TableFlags = PanelObjects(15).V(0)
        If TableFlags = 1 Then
            TableFlags = 0
        Else
            TableFlags = 2
        End If

        Dim NumAbbrevs, AbbrevSubNo, AbbrevConv, Ct As Integer
        NumAbbrevs = 15
        ReDim FormatStrings(NumAbbrevs)
        For Ct = 1 To NumAbbrevs
            ' The string holds 15 fields of three characters, each a panel index. For example, Ct
            ' = 2 reads characters 4 to 6. The panel value at that index then sets the format for
            ' slot Ct.
            AbbrevSubNo = Val(Mid(StringTable.ReadString(1112204), 1 + (Ct - 1) * 3, 3))
            AbbrevConv = PanelObjects(AbbrevSubNo).V(0)
            ' A setting of 0 uses the default format for the current TableFlags. A setting of n
            ' builds a number mask from n - 1.
            Select Case (AbbrevConv)
                Case 0
                    If TableFlags = 2 Then
                        FormatStrings(Ct) = StringTable.ReadString(181898)
                    Else
                        FormatStrings(Ct) = StringTable.ReadString(978404)
                    End If
                Case Else
                    FormatStrings(Ct) = CurveFitting.BuildNumberMask(AbbrevConv - 1, 20, True)
            End Select
        Next Ct

        ' Parses panel 18 into r.ECnt with values limited to 0 through 1.7E+308, keeps at most
        ' five entries, and truncates each to a whole number. For example, 2.7 becomes 2.
        r.NumECnts = SeriesModule.BuildSequence(0, PanelObjects(18).V(0), r.ECnt, 0, 1.7E+308)
        If r.NumECnts > 5 Then
            r.NumECnts = 5
        End If
        Dim k As Integer
        For k = 1 To r.NumECnts
            r.ECnt(k) = Int(r.ECnt(k))
        Next

        SpecialFunctions.ReadData(PanelObjects(17).V(0), r.Exposure, J)
        ' Exposure is made non-negative whatever sign was entered.
        r.Exposure = Math.Abs(r.Exposure)
        SpecialFunctions.ReadData(PanelObjects(9).V(0), r.MinBetaChange, J)
        r.PhiFlag = PanelObjects(7).V(0)    'Dispersion Parameter Type

        SpecialFunctions.ReadData(PanelObjects(5).V(0), Alpha, J)    'Confidence Level
        ' A value between 0 and 1 is taken as alpha and turned into a percent, so 0.05 becomes 95.
        ' A value of at least 1 and below 100 is already a percent and stays as it is. Zero,
        ' negatives and values of 100 or more are rejected.
        If Alpha > 0 And Alpha < 1 Then
            Alpha = 100 * (1 - Alpha)
        ElseIf Alpha > 0 And Alpha < 100 Then
        Else
            r.FormError = StringTable.ReadString(1112295)
            GoTo FormErrorExit
        End If

        ' Turns the percent back into alpha, so 95 gives 0.05. ZAlpha is the quantile at 0.025
        ' made positive by Abs. CcStr formats 95 for display.
        r.Alpha = 1 - Alpha / 100
        r.ZAlpha = Math.Abs(DistributionFunctions.NormalQuantile(r.Alpha / 2))
        r.CcStr = ListSamples.FormatNumberValue(100 * (1 - r.Alpha), StringTable.ReadString(181898))
        r.MaxIterations = PanelObjects(10).V(0)

        ' Values below 1 fall back to 10 rather than 1, and values above 1000 are capped at 1000.
        If r.MaxIterations < 1 Then
            r.MaxIterations = 10
        End If
        If r.MaxIterations > 1000 Then
            r.MaxIterations = 1000
        End If

        ' Builds both models from the panel settings and stops at the first model that reports a
        ' form error.
        For i = 0 To 1
            ModelBuilder.BuildModel(i, r.Mdl(i), PanelObjects)
            If Len(r.Mdl(i).FormError) > 0 Then
                r.FormError = r.Mdl(i).FormError
                GoTo FormErrorExit
            End If
        Next i

        MaxObservations = ProcDataHelpers.GetNonEmptyRowCount()
        ' At least two non-empty data rows are needed before any fitting is tried.
        If MaxObservations < 2 Then
            r.FormError = StringTable.ReadString(969142)
            GoTo FormErrorExit
        End If

        ChartHelpers.PollForCancel()
        AutoReportModule.ResetDocumentState(ReportBuffer)

        PanelObjects(197).V(0) = 0
        PanelObjects(198).V(0) = 0
        If r.SSType = 0 And (PanelObjects(197).V(0) = 1 Or PanelObjects(198).V(0) = 1) Then
            LineIndex = 1
        Else
            LineIndex = 0
        End If

        InitRulers()

        ChartHelpers.PollForCancel()

        StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, StringTable.ReadString(878049))
        ' PrepareModelData and FitModel report failure through r.FormError instead of raising, so
        ' each call is followed by a length check.
        PrepareModelData(r, SubModel)
        If Len(r.FormError) > 0 Then
            GoTo FormErrorExit
        End If

        ' Each model's term labels get their own prefix string so that the two models' terms can
        ' be told apart in the output.
        Call ModelBuilder.BuildLabels(r.Mdl(0).NoInt, r.Mdl(0).YPos, r.Mdl(0).NumNXVars, r.Mdl(0))
        For i = 1 To r.Mdl(0).NumXs
            r.Mdl(0).df(i).Label = StringTable.ReadString(1413597) & r.Mdl(0).df(i).Label
        Next i
        Call ModelBuilder.BuildLabels(r.Mdl(1).NoInt, r.Mdl(1).YPos, r.Mdl(1).NumNXVars, r.Mdl(1))
        For i = 1 To r.Mdl(1).NumXs
            r.Mdl(1).df(i).Label = StringTable.ReadString(1411894) & r.Mdl(1).df(i).Label
        Next i

        Call FitModel(r, SubModel)
        If Len(r.FormError) > 0 Then
            GoTo FormErrorExit
        End If

        StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, StringTable.ReadString(835070))
        ReportBuffer.Ptt.Title = StringTable.ReadString(1413604)
        ReportBuffer.Ptt.Line1a = StringTable.ReadString(838095)     'Response: 
        ReportBuffer.Ptt.Line1b = r.Mdl(0).YName
        ' The frequency line appears only when model 0 has a frequency variable. Otherwise both
        ' halves are blanked so that no older text remains.
        If r.Mdl(0).FVarNo > 0 Then
            ReportBuffer.Ptt.Line2a = StringTable.ReadString(568275)     'Frequency:
            ReportBuffer.Ptt.Line2b = r.Mdl(0).FName
        Else
            ReportBuffer.Ptt.Line2a = ""
            ReportBuffer.Ptt.Line2b = ""
        End If
        ReportBuffer.Ptt.Line3a = ""
        ReportBuffer.Ptt.Line3b = ""

        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

        ' Each table is written only when its panel flag is nonzero, and the order of these calls
        ' is the order of the report. WriteObservationOutput is called without a flag test.
        If PanelObjects(196).V(0) <> 0 Then Call WriteModelSummary(r, SubModel)

        If PanelObjects(19).V(0) <> 0 Then Call WriteDescriptiveStats(r)

        If PanelObjects(23).V(0) <> 0 Then Call WriteTestStatistics(r, SubModel)

        If PanelObjects(25).V(0) <> 0 Then Call WriteEquationText(r, SubModel)

        If PanelObjects(24).V(0) <> 0 Then Call WriteCoefficientTable(r, SubModel)

        Call WriteObservationOutput(r, SubModel)

        If PanelObjects(26).V(0) <> 0 Then Call WriteCoefficients(r)

        If PanelObjects(27).V(0) <> 0 Then Call WriteEstimatesTable(r, SubModel)

        If PanelObjects(29).V(0) <> 0 Then Call WriteRateTable(r, SubModel)

        ReportPage = 0
        ' Allocates eight plot slots. The fifth argument of ShowPlotForm picks the slot each plot
        ' is added to, and the same slot number is tested in the section blocks below.
        WmfNames.AllocateWmfNames(8)

        If PanelObjects(37).V(0) <> 0 Then
            Dim VarNo1, VarNo2, Cnt, Cnt1 As Integer
            VarNo1 = r.Mdl(0).NumXs
            VarNo2 = r.Mdl(1).NumXs
            For Cnt = 1 To r.Mdl(0).NumXs
                StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, StringTable.ReadString(1112626) & Cnt.ToString())          '     x Variable No. ###
                ' When the model has an intercept, position 1 is the intercept term, so no plot is
                ' made for it.
                If r.Mdl(0).Intercept <> 0 And Cnt = 1 Then
                Else
                    ChartHelpers.PollForCancel()
                    Cnt1 = Cnt - r.Mdl(0).Intercept
                    Call ShowPlotForm(r, SubModel, Cnt, 6, 178, 179, 14, WmfNames)
                End If
            Next Cnt
            For Cnt = 1 To r.Mdl(1).NumXs
                StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, StringTable.ReadString(1412000) & Cnt.ToString())       '     z Variable No. ###
                If r.Mdl(1).Intercept <> 0 And Cnt = 1 Then
                Else
                    ChartHelpers.PollForCancel()
                    Cnt1 = Cnt - r.Mdl(1).Intercept
                    Call ShowPlotForm(r, SubModel, Cnt, 7, 178, 179, 14, WmfNames)
                End If
            Next Cnt
        End If

        If PanelObjects(33).V(0) <> 0 Then
            StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, StringTable.ReadString(1112673))   '   Regression Plot
            Call ShowPlotForm(r, SubModel, 0, 3, 243, 244, 14, WmfNames)
        End If

        If PanelObjects(32).V(0) <> 0 Then
            StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, StringTable.ReadString(1112720))   '   Normality Report
            Call ShowPlotForm(r, SubModel, 0, 4, 114, 115, 14, WmfNames)
        End If

        If PanelObjects(35).V(0) <> 0 Then
            StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, StringTable.ReadString(1112773))
            Call ShowPlotForm(r, SubModel, 0, 1, 64, 65, 14, WmfNames)
        End If

        If PanelObjects(34).V(0) <> 0 Then
            ' These declarations are legal again because the ones above are scoped to the earlier
            ' If block.
            Dim Cnt, Cnt1 As Integer
            For Cnt = 1 To r.Mdl(0).NumXs
                StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, StringTable.ReadString(1115363) & Cnt.ToString())  '      x Variable No. ###
                If r.Mdl(0).Intercept <> 0 And Cnt = 1 Then
                Else
                    ChartHelpers.PollForCancel()
                    Cnt1 = Cnt - r.Mdl(0).Intercept
                    Call ShowPlotForm(r, SubModel, Cnt, 5, 255, 256, 14, WmfNames)
                End If
            Next Cnt
            For Cnt = 1 To r.Mdl(1).NumXs
                StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, StringTable.ReadString(1412047) & Cnt.ToString())   '     z Variable No. ###
                If r.Mdl(1).Intercept <> 0 And Cnt = 1 Then
                Else
                    ChartHelpers.PollForCancel()
                    Cnt1 = Cnt - r.Mdl(1).Intercept
                    Call ShowPlotForm(r, SubModel, Cnt, 8, 255, 256, 14, WmfNames)
                End If
            Next Cnt
        End If

        ' Each slot that received plots becomes one report section. The sections are appended in
        ' the order 6, 7, 3, 4, 5, 8, 1, which differs from the order the plots were made.
        ' FirstSectionTitle is reset before each call.
        If WmfNames.Wmf(6).NumPlots > 0 Then
            ReportBuffer.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(WmfNames.Wmf(6).NumPlots, StringTable.ReadString(1112875), 13, 13, 3, WmfNames.Wmf(6).WmfName, SectionCount, VarLabels, Rulers, SectionLists, ReportBuffer)    'X Vars Scatter Plots
        End If

        If WmfNames.Wmf(7).NumPlots > 0 Then
            ReportBuffer.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(WmfNames.Wmf(7).NumPlots, StringTable.ReadString(1412094), 13, 13, 3, WmfNames.Wmf(7).WmfName, SectionCount, VarLabels, Rulers, SectionLists, ReportBuffer)    'Z Vars Scatter Plots
        End If

        If WmfNames.Wmf(3).NumPlots > 0 Then
            ReportBuffer.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(WmfNames.Wmf(3).NumPlots, StringTable.ReadString(1112932), 13, 13, 3, WmfNames.Wmf(3).WmfName, SectionCount, VarLabels, Rulers, SectionLists, ReportBuffer)    'X vs Y Scatter Plots
        End If

        If WmfNames.Wmf(4).NumPlots > 0 Then
            ReportBuffer.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(WmfNames.Wmf(4).NumPlots, StringTable.ReadString(1112971), 13, 13, 3, WmfNames.Wmf(4).WmfName, SectionCount, VarLabels, Rulers, SectionLists, ReportBuffer)
        End If

        If WmfNames.Wmf(5).NumPlots > 0 Then
            ReportBuffer.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(WmfNames.Wmf(5).NumPlots, StringTable.ReadString(1113044), 13, 13, 3, WmfNames.Wmf(5).WmfName, SectionCount, VarLabels, Rulers, SectionLists, ReportBuffer)
        End If

        If WmfNames.Wmf(8).NumPlots > 0 Then
            ReportBuffer.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(WmfNames.Wmf(8).NumPlots, StringTable.ReadString(1412151), 13, 13, 3, WmfNames.Wmf(8).WmfName, SectionCount, VarLabels, Rulers, SectionLists, ReportBuffer)    'XZ Vars Scatter Plots
        End If

        If WmfNames.Wmf(1).NumPlots > 0 Then
            ReportBuffer.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(WmfNames.Wmf(1).NumPlots, StringTable.ReadString(1113089), 13, 13, 3, WmfNames.Wmf(1).WmfName, SectionCount, VarLabels, Rulers, SectionLists, ReportBuffer)
        End If

        ' The report header is written after all sections, and the procedure settings report is
        ' appended last.
        Call ProcDataHelpers.WriteReportHeader(ParentPanel, ReportBuffer, "")

        ParentPanel.BuildProcSettingsReport(1, ReportBuffer)

' Reached on success and from both error paths. It restores the output view before the cursor is
' reset.
ExitHere: AutoReportModule.RestoreOutputView(True)

        Cursor.Current = Cursors.Default
        Exit Sub

' Resume ExitHere clears the active error before the shared cleanup runs.
ErrorExit:
        Cursor.Current = Cursors.Default
        Call SeriesModule.ShowErrorMessage()
        Resume ExitHere

' Validation failures show the text from r.FormError. GoTo is used here instead of Resume because
' no runtime error is active.
FormErrorExit: Cursor.Current = Cursors.Default
        SeriesModule.ShowFatalMessage(r.FormError)
        GoTo ExitHere

    End Sub

End Class
End Namespace
