Namespace Reporting
''' <summary>
''' The Kaplan-Meier survival and hazard procedure of panel 150 (ControlLayoutBuilder2 screen 150).
''' LoadAnalysis reads the variables and options of the panel, loads the rows through
''' HazardRatioCalculator.LoadSurvivalData, computes the kernel hazards, restricted means and the
''' randomization test, then writes the report sections and survival and hazard plots that the
''' panel's check boxes ask for. Its string table (ErrorTable 150) holds the test names that
''' WriteReportSection reads at slots 41 to 60.
''' </summary>
Friend NotInheritable Class ClusterReportWriter

    Private _panelObjects() As Reporting2.PanelObjType
    Private _panelForm As ZENDEZO.PanelFrm
    Private _km As ChartParameterTypes.KMType
    Private _rows() As ChartParameterTypes.KMRowType
    Private _labels() As String
    Private _rulers() As Reporting2.RulerType
    Private _report As Reporting2.HeType
    Private _sectionLists(1) As Reporting2.SectionListType
    Private _rulerIndex As Integer
    Private _errorMessage As String

    ''' <summary>
    ''' Panel check box of each report section of HazardRatioCalculator.WriteReportSection, in
    ''' section order 0 to 13: each box's label is the title its section writes.
    ''' </summary>
    Private Shared ReadOnly SectionSlots() As Integer = {66, 60, 87, 90, 59, 68, 61, 33, 62, 152, 153, 155, 91, 92}

    Friend Sub LoadAnalysis(ByRef PanelNumber As Integer, ByRef Objects() As Reporting2.PanelObjType, ByRef Frm As ZENDEZO.PanelFrm)
        _panelObjects = Objects
        _panelForm = Frm

        AutoReportModule.InitRuler(_report.TitleRuler)
        LabelSetup.InitializeLinePlotParms(_km.LinePlotParameters)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        _errorMessage = ""

        On Error GoTo L1
        StringTables2.LoadStringTable(PanelNumber, _labels)

        LoadSettings()
        If Not LoadSurvivalVariables(_panelObjects, 2, _km, _errorMessage) Then GoTo L2

        AutoReportModule.ResetDocumentState(_report)
        _rulers = AutoReportModule.PlainRulers(14)
        ChartHelpers.PollForCancel()

        HazardRatioCalculator.LoadSurvivalData(_km, _rows, _panelForm)
        _errorMessage = _km.FormError
        If Len(_errorMessage) > 0 Then GoTo L2
        ChartHelpers.PollForCancel()

        ' A blank interval spec is replaced with the stored default, as the other survival
        ' procedures do before ParseIntervals.
        If Len(Trim(_panelObjects(11).V(0))) = 0 Then _panelObjects(11).V(0) = StringTable.ReadString(639644)
        With _panelObjects(11)
            SpecParser.ParseIntervals(.V(0), _km.TMax, _km.NumRelTimes, _km.RelTimes)
        End With

        Dim groupRows() As ChartParameterTypes.KMRowType = Nothing
        HazardRatioCalculator.ComputeGroupEstimates(_km, _rows, groupRows)
        ChartHelpers.PollForCancel()

        LifeTableCalculator.ComputeRandomProbabilities(_km, _rows, _panelForm)
        _errorMessage = _km.FormError
        If Len(_errorMessage) > 0 Then GoTo L2
        ChartHelpers.PollForCancel()

        WriteSections()
        WritePlots()

        ProcDataHelpers.WriteReportHeader(_panelForm, _report, "")
        ChartHelpers.PollForCancel()

L0:     Call AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
L1:     System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Call SeriesModule.ShowErrorMessage()
        Resume L0
L2:     System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Call SeriesModule.ShowFatalMessage(_errorMessage)
    End Sub

    ''' <summary>
    ''' Options read from the panel slots that the survival procedures share with this layout
    ''' (the same labels at the same slots in WeibullReportWriter's layout 102, confidence level,
    ''' percentiles and censor codes as CensorSummaryReport and LifeDataAnalyzer read them).
    ''' </summary>
    Private Sub LoadSettings()
        LoadSurvivalOptions(_panelObjects, _km)
        With _km
            .HazardVarType = CInt(_panelObjects(70).V(0))

            ' Kernel-smoothed hazard: kernel, bandwidth and whether the bandwidth is a percent.
            .Kernel = CInt(_panelObjects(36).V(0))
            .BandWidthAmt = SpecialFunctions.ToDouble2(_panelObjects(37).V(0))
            .BandWidthType = CInt(_panelObjects(40).V(0))
            ' The panel count is reduced by one, as WeibullReportWriter reads the same slot.
            .LinePlotParameters.NumSurvivors = CInt(SpecialFunctions.ToDouble2(_panelObjects(17).V(0)) - 1.0)

            .MeanCalcType = CType(CInt(_panelObjects(95).V(0)), ZENDEZO.Enums._KMMeanCalcType)
            .UserMaxTimeValue = SpecialFunctions.ToDouble2(_panelObjects(96).V(0))

            ' The Monte Carlo count is read only while its check box is on.
            If CInt(_panelObjects(63).V(0)) <> 0 Then
                .NMC = CInt(Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(32).V(0))))
            Else
                .NMC = 0
            End If
            .RandomSeed = SpecialFunctions.ToDouble2(_panelObjects(39).V(0))

            ListSamples.AppendPanelPadding(18, _panelObjects, .FmtTime)
            ListSamples.AppendPanelPadding(79, _panelObjects, .FmtPct)
            ListSamples.AppendPanelPadding(35, _panelObjects, .FmtRatio)
            ListSamples.AppendPanelPadding(85, _panelObjects, .FmtChi2)

            ' The titles of the three curves, as the survival plot window captions them by kind
            ' and WeibullReportWriter titles the same three curves.
            SpecParser.ParseDistTitle("", .LSurvival, StringTable.ReadString(225716))
            SpecParser.ParseDistTitle("", .LHazardFunction, StringTable.ReadString(226341))
            SpecParser.ParseDistTitle("", .LHazardRate, StringTable.ReadString(226861))
        End With
    End Sub

    ''' <summary>
    ''' The options that the Kaplan-Meier layouts (150 here, 262 of PanelReportBuilder) hold at the
    ''' same slots: censor codes and the treatment of a code that matches neither (4 to 6),
    ''' confidence level (84) and limit type (69), percentiles (34) and decimals (19). The overall
    ''' time extremes start at the opposite ends.
    ''' </summary>
    Friend Shared Sub LoadSurvivalOptions(ByVal objects() As Reporting2.PanelObjType, ByRef km As ChartParameterTypes.KMType)
        With km
            ' Censor codes and the treatment of a code that matches neither.
            .CFail = Trim(CStr(objects(4).V(0)))
            .CCensor = Trim(CStr(objects(5).V(0)))
            .UnKnownType = CInt(objects(6).V(0))

            .CLAlpha = SpecialFunctions.ToDouble2(objects(84).V(0))
            .CLAlphaStr = Format(100.0 * (1.0 - .CLAlpha), StringTable.ReadString(921568))
            .ZAlpha = DistributionFunctions.NormalQuantile(1.0 - .CLAlpha / 2.0)
            .CL_Type = CInt(objects(69).V(0))

            ' Percentiles are entered as percents and stored as fractions.
            .NumPercentiles = SeriesModule.BuildSequence(1, CStr(objects(34).V(0)), .Percentiles, 1.0E-300, 100.0)
            For index As Integer = 1 To .NumPercentiles
                .Percentiles(index) /= 100.0
            Next

            ' Panel value 1 maps to 0 and every other value to 2, as the other survival reports
            ' read this slot.
            If CInt(objects(19).V(0)) = 1 Then
                .DoublePrecision = 0
            Else
                .DoublePrecision = 2
            End If
            ListSamples.LoadDefaultSizes(.ValueLabels, 0)

            ' The overall extremes are only ever widened by the rows, so they start at the
            ' opposite ends, as SummarizeGroups starts each group's.
            .TMin = 1.7E+308
            .TMinFail = 1.7E+308
            .TMinCensor = 1.7E+308
            .TMax = -1.7E+308
            .TMaxCensor = -1.7E+308
        End With
    End Sub

    ''' <summary>
    ''' Time (slot 1, required), entry time (entrySlot, 2 on layout 150; 0 where the layout has none),
    ''' censor (3, read as text), group (7) and frequency
    ''' (8) variables, each recorded by its place in Vars and its column number. False when no
    ''' time variable is chosen; the message is then the one LoadSurvivalData gives when no row
    ''' can be used.
    ''' </summary>
    Friend Shared Function LoadSurvivalVariables(ByVal objects() As Reporting2.PanelObjType, ByVal entrySlot As Integer, ByRef km As ChartParameterTypes.KMType, ByRef message As String) As Boolean
        Dim chosen(1) As Factors.FactorType
        Dim count As Integer
        Dim vars(0) As Factors.FactorType

        With km
            .NumVars = 0
            count = 0
            ProcDataHelpers.InitializeFactors(objects(1).V(0), 0, 0, count, chosen)
            If count = 0 Then
                message = StringTable.ReadString(1157205)
                Return False
            End If
            AddVariable(km, vars, chosen(1), .TimePos, .TimeVar)

            .Time0Pos = 0 : .Time0Var = 0
            .CensorPos = 0 : .CensorVar = 0
            .GroupPos = 0 : .GroupVar = 0
            .FreqPos = 0 : .FreqVar = 0

            If entrySlot > 0 Then
                count = 0
                ReDim chosen(1)
                ProcDataHelpers.InitializeFactors(objects(entrySlot).V(0), 0, 0, count, chosen)
                If count > 0 Then AddVariable(km, vars, chosen(1), .Time0Pos, .Time0Var)
            End If

            count = 0
            ReDim chosen(1)
            ProcDataHelpers.InitializeFactors(objects(3).V(0), 0, 0, count, chosen)
            If count > 0 Then AddVariable(km, vars, chosen(1), .CensorPos, .CensorVar)

            count = 0
            ReDim chosen(1)
            ProcDataHelpers.InitializeFactors(objects(7).V(0), 0, 0, count, chosen)
            If count > 0 Then
                ' Text and numeric group values are both accepted.
                chosen(1).Var.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                AddVariable(km, vars, chosen(1), .GroupPos, .GroupVar)
                CellClassifier.SetFactorDefaults(vars(.GroupPos))
            End If

            count = 0
            ReDim chosen(1)
            ProcDataHelpers.InitializeFactors(objects(8).V(0), 0, 0, count, chosen)
            If count > 0 Then AddVariable(km, vars, chosen(1), .FreqPos, .FreqVar)

            .Vars = vars
            ReDim .ValueTypes(.NumVars)
            .MaxColUsed = 0
            For index As Integer = 1 To .NumVars
                .ValueTypes(index) = CType(.Vars(index).Var.Clone(), Values.ValueType)
                ' The censor variable is always read as text.
                If index = .CensorPos Then .ValueTypes(index).InternalType = ZENDEZO.Enums._InternalType.Text
                If .MaxColUsed < .Vars(index).Var.VarNo Then .MaxColUsed = .Vars(index).Var.VarNo
            Next

            .TimeName = ProcDataHelpers.GetVarDisplayName(.Vars(.TimePos), .ValueLabels, 0)
            If .Time0Pos > 0 Then .Time0Name = ProcDataHelpers.GetVarDisplayName(.Vars(.Time0Pos), .ValueLabels, 0)
            If .CensorPos > 0 Then .CensorName = ProcDataHelpers.GetVarDisplayName(.Vars(.CensorPos), .ValueLabels, 0)
            If .GroupPos > 0 Then .GroupName = ProcDataHelpers.GetVarDisplayName(.Vars(.GroupPos), .ValueLabels, 0)
            If .FreqPos > 0 Then .FreqName = ProcDataHelpers.GetVarDisplayName(.Vars(.FreqPos), .ValueLabels, 0)
        End With
        Return True
    End Function

    Private Shared Sub AddVariable(ByRef km As ChartParameterTypes.KMType, ByRef vars() As Factors.FactorType, ByRef factor As Factors.FactorType, ByRef position As Integer, ByRef column As Integer)
        km.NumVars += 1
        ReDim Preserve vars(km.NumVars)
        vars(km.NumVars) = CType(factor.Clone(), Factors.FactorType)
        position = km.NumVars
        column = factor.Var.VarNo
    End Sub

    ''' <summary>
    ''' The section writer of a survival module: HazardRatioCalculator.WriteReportSection here,
    ''' KaplanMeierReports.WriteReportSection for PanelReportBuilder.
    ''' </summary>
    Friend Delegate Sub SectionWriter(ByRef section As Integer, ByRef km As ChartParameterTypes.KMType, ByRef rows() As ChartParameterTypes.KMRowType,
                                      ByRef labels() As String, ByRef rulers() As Reporting2.RulerType,
                                      ByRef report As Reporting2.HeType, ByRef panel As ZENDEZO.PanelFrm)

    ''' <summary>
    ''' Each section whose check box is on, in section order. Sections 1 and 7 list one group, the
    ''' one in GroupCount, so they run once per group in display order.
    ''' </summary>
    Private Sub WriteSections()
        WriteSurvivalSections(AddressOf HazardRatioCalculator.WriteReportSection, SectionSlots, New Integer() {1, 7}, _panelObjects, _km, _rows, _labels, _rulers, _report, _panelForm)
    End Sub

    ''' <summary>
    ''' Runs writer for each section whose check box (slots, in section order) is on; the sections
    ''' in groupSections list the group in GroupCount and run once per group in display order.
    ''' </summary>
    Friend Shared Sub WriteSurvivalSections(ByVal writer As SectionWriter, ByVal slots() As Integer, ByVal groupSections() As Integer,
                                            ByVal objects() As Reporting2.PanelObjType, ByRef km As ChartParameterTypes.KMType,
                                            ByRef rows() As ChartParameterTypes.KMRowType, ByRef labels() As String,
                                            ByRef rulers() As Reporting2.RulerType, ByRef report As Reporting2.HeType, ByVal panel As ZENDEZO.PanelFrm)
        For section As Integer = 0 To slots.Length - 1
            If CInt(objects(slots(section)).V(0)) <> 0 Then
                If Array.IndexOf(groupSections, section) >= 0 Then
                    For position As Integer = 1 To km.NumGroups
                        km.GroupCount = km.GOrder(position)
                        writer(section, km, rows, labels, rulers, report, panel)
                    Next
                Else
                    writer(section, km, rows, labels, rulers, report, panel)
                End If
                ChartHelpers.PollForCancel()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Survival (check box 64, plot command 45), cumulative hazard (65, 49) and hazard rate (21,
    ''' 53) plots, drawn for all groups together (check box 24) and one group at a time (25), as
    ''' WeibullReportWriter draws its survival, cumulative hazard and hazard curves from the same
    ''' slots; each kind's pages are listed under the label of its check box, as Weibull's hazard
    ''' pages are.
    ''' </summary>
    Private Sub WritePlots()
        If CInt(_panelObjects(24).V(0)) = 0 And CInt(_panelObjects(25).V(0)) = 0 Then Exit Sub
        WritePlot(KMPlotFileModule.PlotKind.NoElement, 64, 45, 642592)
        WritePlot(KMPlotFileModule.PlotKind.HeaderText, 65, 49, 642669)
        WritePlot(KMPlotFileModule.PlotKind.FooterText, 21, 53, 629575)
    End Sub

    Private Sub WritePlot(ByVal kind As KMPlotFileModule.PlotKind, ByVal checkSlot As Integer, ByVal commandSlot As Integer, ByVal titleId As Integer)
        If CInt(_panelObjects(checkSlot).V(0)) = 0 Then Exit Sub

        Dim lines(1) As LegendStructures.LinePlotLineDataType
        lines(1).NumGroups = _km.NumGroups
        lines(1).Groups = New LegendStructures.LinePlotDataType(_km.NumGroups) {}
        For position As Integer = 1 To _km.NumGroups
            Dim group As Integer = _km.GOrder(position)
            If kind = KMPlotFileModule.PlotKind.FooterText Then
                HazardRatioCalculator.BuildHazardPlot(group, _km, _rows, lines(1).Groups(position))
            Else
                HazardRatioCalculator.BuildGroupPlot(kind, group, _km, _rows, lines(1).Groups(position))
            End If
        Next

        Dim yLabel As String
        Select Case kind
            Case KMPlotFileModule.PlotKind.NoElement
                yLabel = _km.LSurvival.Label
            Case KMPlotFileModule.PlotKind.HeaderText
                yLabel = _km.LHazardFunction.Label
            Case Else
                yLabel = _km.LHazardRate.Label
        End Select
        ExportSurvivalPlot(kind, lines, yLabel, commandSlot, titleId, _km, _panelObjects, _panelForm, _rulerIndex, _labels, _rulers, _sectionLists, _report)
    End Sub

    ''' <summary>
    ''' Draws the curves in lines against time, for all groups together (check box 24) and one
    ''' group at a time (25), through the plot command at commandSlot and its edit slot after it,
    ''' and lists the pages under the text of titleId.
    ''' </summary>
    Friend Shared Sub ExportSurvivalPlot(ByVal kind As KMPlotFileModule.PlotKind, ByRef lines() As LegendStructures.LinePlotLineDataType, ByVal yLabel As String,
                                         ByVal commandSlot As Integer, ByVal titleId As Integer, ByRef km As ChartParameterTypes.KMType,
                                         ByVal objects() As Reporting2.PanelObjType, ByVal panel As ZENDEZO.PanelFrm, ByRef rulerIndex As Integer,
                                         ByRef labels() As String, ByRef rulers() As Reporting2.RulerType,
                                         ByRef sectionLists() As Reporting2.SectionListType, ByRef report As Reporting2.HeType)
        Dim plotLabels As LegendStructures.LabelSubstitutesType
        plotLabels.LabelY = yLabel
        plotLabels.LabelT = plotLabels.LabelY
        plotLabels.LabelX = km.TimeName
        If km.GroupPos > 0 Then plotLabels.GroupLabel = km.GroupName
        plotLabels.LoadVariableInfo(km.TimeVar, 0, 0)

        Dim pageCount As Integer = 0
        Dim pageNames() As String = Nothing
        Dim editSlot As Integer = commandSlot + 1
        If CInt(objects(24).V(0)) <> 0 Then
            KMPlotFileModule.ExportTransposedPlots(kind, km.SampleCount, km.NumGroups, lines, plotLabels, commandSlot, editSlot, pageCount, pageNames, objects, panel, "")
        End If
        If CInt(objects(25).V(0)) <> 0 Then
            KMPlotFileModule.ExportSinglePlot(kind, km.SampleCount, lines, plotLabels, commandSlot, editSlot, pageCount, pageNames, objects, panel, "")
        End If
        If pageCount > 0 Then
            report.FirstSectionTitle = 1
            AutoReportModule.SyncState(pageCount, StringTable.ReadString(titleId), 36, 84, 3, pageNames, rulerIndex, labels, rulers, sectionLists, report)
        End If
    End Sub

End Class
End Namespace
