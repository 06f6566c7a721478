Namespace Reporting
''' <summary>
''' The Kaplan-Meier procedure of panel 262 (FormLayouts3 page 262; Enums names it P262_NonDetects),
''' run on the steps of KaplanMeierReports, which estimate on the times flipped (FlipCons - time).
''' LoadPanelData reads the variables and options of the panel, loads and
''' summarises the rows through PrepareSurvivalData, computes the group tests through
''' ComputeLogRankTests, then writes the report sections and the survival plot that the panel's
''' check boxes ask for. Its string table (StringTables 262) holds the test names that
''' WriteReportSection reads at slots 41 to 45. The panel is read as ClusterReportWriter reads the
''' same slots of layout 150.
''' </summary>
Friend NotInheritable Class PanelReportBuilder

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
    ''' Panel check box of each report section of KaplanMeierReports.WriteReportSection, in section
    ''' order 0 to 5: 66, 60 and 68 carry the titles of sections 0, 1 and 5; 87, 90 and 59 are the
    ''' boxes of layout 150 for the same tests, group scores and survival at set times, and 59 and
    ''' 68 hold the times (11) and percentiles (34) that sections 4 and 5 list.
    ''' </summary>
    Private Shared ReadOnly SectionSlots() As Integer = {66, 60, 87, 90, 59, 68}

    Friend Sub LoadPanelData(ByRef PanelNumber As Integer, ByRef Objects() As Reporting2.PanelObjType, ByRef Frm As ZENDEZO.PanelFrm)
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
        ' The layout has no entry-time variable.
        If Not ClusterReportWriter.LoadSurvivalVariables(_panelObjects, 0, _km, _errorMessage) Then GoTo L2

        AutoReportModule.ResetDocumentState(_report)
        _rulers = AutoReportModule.PlainRulers(14)
        ChartHelpers.PollForCancel()

        KaplanMeierReports.PrepareSurvivalData(_km, _rows, _panelForm)
        _errorMessage = _km.FormError
        If Len(_errorMessage) > 0 Then GoTo L2
        ChartHelpers.PollForCancel()

        ' A blank interval spec is replaced with the default the layout gives slot 11. The rows'
        ' times are flipped by now, so the largest time in the original scale is OverAllMax.
        If Len(Trim(_panelObjects(11).V(0))) = 0 Then _panelObjects(11).V(0) = StringTable.ReadString(639644)
        With _panelObjects(11)
            SpecParser.ParseIntervals(.V(0), _km.OverAllMax, _km.NumRelTimes, _km.RelTimes)
        End With

        KaplanMeierReports.ComputeLogRankTests(_km, _rows)
        ChartHelpers.PollForCancel()

        ' Section 1 lists the group in GroupCount, so it runs once per group.
        ClusterReportWriter.WriteSurvivalSections(AddressOf KaplanMeierReports.WriteReportSection, SectionSlots, New Integer() {1}, _panelObjects, _km, _rows, _labels, _rulers, _report, _panelForm)
        WritePlot()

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
    ''' The options layout 262 shares with layout 150 (ClusterReportWriter.LoadSurvivalOptions),
    ''' the number formats, the quartiles of section 0 and the title of the survival curve.
    ''' </summary>
    Private Sub LoadSettings()
        ClusterReportWriter.LoadSurvivalOptions(_panelObjects, _km)
        With _km
            ' PrepareSurvivalData compares the upper-cased censor cell with the codes, so the
            ' codes are kept in upper case.
            .CFail = UCase(.CFail)
            .CCensor = UCase(.CCensor)

            ' Times, probabilities and test statistics: slots 18 and 35 carry the labels of
            ' LifeDataAnalyzer's time and probability formats (its slots 18 and 173), and 85 is
            ' the test statistics' format at the same slot of layout 150.
            ListSamples.AppendPanelPadding(18, _panelObjects, .FmtTime)
            ListSamples.AppendPanelPadding(35, _panelObjects, .FmtPct)
            ListSamples.AppendPanelPadding(85, _panelObjects, .FmtChi2)

            ' Section 0 is "the summary and quartiles": three levels, stored as fractions the way
            ' the percentiles of slot 34 are.
            ReDim .DescPercentiles(3)
            For index As Integer = 1 To 3
                .DescPercentiles(index) = index / 4.0
            Next

            ' The plot command of slot 45 draws the survival plot window's BorderElement kind,
            ' whose caption titles the curve.
            SpecParser.ParseDistTitle("", .LSurvival, StringTable.ReadString(233018))
        End With
    End Sub

    ''' <summary>
    ''' The survival curves with their limits and censor marks (check box 64, plot command 45),
    ''' one series a group in display order, listed under the label of the check box.
    ''' </summary>
    Private Sub WritePlot()
        If CInt(_panelObjects(64).V(0)) = 0 Then Exit Sub
        If CInt(_panelObjects(24).V(0)) = 0 And CInt(_panelObjects(25).V(0)) = 0 Then Exit Sub

        Dim lines(1) As LegendStructures.LinePlotLineDataType
        lines(1).NumGroups = _km.NumGroups
        lines(1).Groups = New LegendStructures.LinePlotDataType(_km.NumGroups) {}
        For position As Integer = 1 To _km.NumGroups
            KaplanMeierReports.BuildGroupPlotData(_km.GOrder(position), _km, _rows, lines(1).Groups(position))
        Next
        ClusterReportWriter.ExportSurvivalPlot(KMPlotFileModule.PlotKind.BorderElement, lines, _km.LSurvival.Label, 45, 700047, _km, _panelObjects, _panelForm, _rulerIndex, _labels, _rulers, _sectionLists, _report)
    End Sub

End Class
End Namespace
