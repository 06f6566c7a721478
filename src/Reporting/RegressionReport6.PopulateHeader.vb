' Fills the title block of a multiple regression report and then adds each report section whose
' panel option is switched on, in a fixed order. Both methods read panel options as panel objects
' whose first value is nonzero when the option is on. PopulateHeader writes the header lines from
' the model, adds the sections, runs the bootstrap when it is active, and appends each family of
' plots the model holds. LoadRowOrder copies a row order into a report structure, with each entry
' signed by its panel option.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport6

    Private Sub PopulateHeader()

        'This is the reporting phase
        'We are doing needed computations and display the results.
        _reportWriter.Ptt.Title = StringTable.ReadString(1326478)
        _longLabelCount = RegressionEngine.CountLongLabelsInRange(_model.NAX, _model.Mdl.NoInt, _model.Indices, _model.Mdl.XLab, _model.SkipChars)
        _reportWriter.Ptt.Line1a = StringTable.ReadString(838095)

        _reportWriter.Ptt.Line1b = _model.Mdl.VLab(_model.YPos)
        ' Frequency labels appear only when a frequency column is set; with zero or a negative
        ' value both lines are set to empty strings.
        If (_model.FreqColumn > 0) Then
            _reportWriter.Ptt.Line2a = StringTable.ReadString(835205)
            _reportWriter.Ptt.Line2b = _model.Mdl.VLab(_model.FreqPos)
        Else
            _reportWriter.Ptt.Line2a = ""
            _reportWriter.Ptt.Line2b = ""
        End If
        ' Line3a is cleared first and set only when ZWarn is nonzero. Line4a, by contrast, is set
        ' only when a warning exists and is otherwise left untouched here.
        _reportWriter.Ptt.Line3a = ""

        _reportWriter.Ptt.Line3b = ""
        If (_model.ZWarn <> 0) Then _reportWriter.Ptt.Line3a = AutoReportModule.BuildPageLabel()
        If (Len(_model.Warning) > 0) Then _reportWriter.Ptt.Line4a = _model.Warning

        ' The shared sheet format flag is reset before any section builder runs, so every section
        ' starts from the same global state.
        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

        If (_panelObjects(257).V(0) <> 0) Then BuildSummaryRows()

        If (_panelObjects(212).V(0) <> 0) Then WriteMeanAndHoldRanges()

        If (_panelObjects(213).V(0) <> 0) Then BuildCorrelationPage()

        If (_panelObjects(116).V(0) <> 0) Then WriteRegressionTable()
        If (_panelObjects(119).V(0) <> 0) Then WriteRobustnessTable()

        'Deciding the output options
        If (_panelObjects(214).V(0) <> 0) Then AppendCoefficientRows(0)

        If (_panelObjects(67).V(0) <> 0) Then AppendCoefficientRows(1)
        If (_panelObjects(215).V(0) <> 0) Then WriteCoefficientSection(0)
        If (_panelObjects(68).V(0) <> 0) Then WriteCoefficientSection(1)
        If (_panelObjects(242).V(0) <> 0) Then WriteBetaSummary()

        ProcDataHelpers.WriteReportHeader(_panel, _reportWriter, "")
        ' BT.N must be copied from the model's N before RunBootstrap. Bootstrap output comes in
        ' three parts, WriteReport(0), (1) and (2), placed between the other sections.
        If (_model.BT.Active <> 0) Then
            _model.BT.N = _model.N
            'Need to run the complete analysis.
            RegressionCalculations.RunBootstrap(_model, _panel)

            WriteReport(0)
        End If


        If (_panelObjects(216).V(0) <> 0) Then FillModelReport()

        If (_panelObjects(288).V(0) <> 0) Then FillReport()
        If (_panelObjects(255).V(0) <> 0) Then BuildNormalityRows()
        If (_panelObjects(256).V(0) <> 0) Then WriteReport()
        If (_panelObjects(258).V(0) <> 0) Then BuildResidualSummary()
        If (_panelObjects(217).V(0) <> 0) Then WriteReport2()
        ' This section needs its option on and also requires NoInt to be zero. Both operands of
        ' And are evaluated because And does not short-circuit.
        If _panelObjects(218).V(0) <> 0 And _model.Mdl.NoInt = 0 Then BuildNotesAndModel()
        If (_panelObjects(219).V(0) <> 0) Then WriteSimpleCorrelationRows()
        If (_panelObjects(220).V(0) <> 0) Then BuildNotesReport()
        If (_panelObjects(225).V(0) <> 0) Then WriteSummary()

        ' The eigen decomposition is computed once, and only when at least one of the four eigen
        ' outputs is requested. It runs before any of them is built.
        If (_panelObjects(226).V(0) <> 0) Or (_panelObjects(227).V(0) <> 0) Or (_panelObjects(228).V(0) <> 0) Or (_panelObjects(229).V(0) <> 0) Then RegressionEngine.ComputeEigenDecomposition(_model)

        ' _reportMode picks the variant for BuildTable and BuildEigenTable. Options 226 and 227
        ' use mode 1, and 228 and 229 use mode 2, so the same builders serve both variants.
        If (_panelObjects(226).V(0) <> 0) Then
            _reportMode = 1
            BuildTable()
        End If
        If (_panelObjects(227).V(0) <> 0) Then
            _reportMode = 1
            BuildEigenTable()
        End If
        If (_panelObjects(228).V(0) <> 0) Then
            _reportMode = 2
            BuildTable()
        End If
        If (_panelObjects(229).V(0) <> 0) Then
            _reportMode = 2
            BuildEigenTable()
        End If

        ' The robust notes with chart index 5 appear only when robust estimation is active and
        ' option 113 is on. Each later WriteStatisticsNotes call is preceded by its own
        ' _chartIndex of 1 to 4.
        If (_model.Rob.Active <> 0) Then
            If (_panelObjects(113).V(0) <> 0) Then
                _chartIndex = 5
                WriteStatisticsNotes()
            End If
        End If

        If (_panelObjects(221).V(0) <> 0) Then
            'this is a section to explain the Classical vs robust estimation comparition feature.
            _chartIndex = 1
            WriteStatisticsNotes()
        End If
        If (_model.BT.Active <> 0) Then
            WriteReport(1)
        End If

        If (_panelObjects(222).V(0) <> 0) Then
            _chartIndex = 2
            WriteStatisticsNotes()
        End If
        If (_model.BT.Active <> 0) Then WriteReport(2)
        If (_panelObjects(223).V(0) <> 0) Then
            _chartIndex = 3
            WriteStatisticsNotes()
        End If
        If (_panelObjects(224).V(0) <> 0) Then
            _chartIndex = 4
            WriteStatisticsNotes()
        End If

        If (_panelObjects(230).V(0) <> 0) Then BuildSummaryPage()

        ' Each plot family whose count is above zero sets FirstSectionTitle to 1. It then passes
        ' its count, title, plot store and the shared section, label and ruler state to SyncState,
        ' with the same three numeric arguments every time.
        If (_model.NumYvsXPlots > 0) Then
            _reportWriter.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumYvsXPlots, StringTable.ReadString(657598), 138, 139, 3, _model.WmfYvsXPlot, _sectionCount, _labels, _rulers, _sections, _reportWriter)
        End If
        If (_model.NumHistos > 0) Then
            _reportWriter.FirstSectionTitle = 1

            AutoReportModule.SyncState(_model.NumHistos, StringTable.ReadString(657623), 138, 139, 3, _model.WmfHisto, _sectionCount, _labels, _rulers, _sections, _reportWriter)
        End If
        If (_model.NumResidXPlots > 0) Then
            _reportWriter.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumResidXPlots, StringTable.ReadString(1159223), 138, 139, 3, _model.WmfResidXPlot, _sectionCount, _labels, _rulers, _sections, _reportWriter)
        End If

        If (_model.NumResidYhatPlots > 0) Then
            _reportWriter.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumResidYhatPlots, StringTable.ReadString(1112971), 138, 139, 3, _model.WmfResidYhatPlot, _sectionCount, _labels, _rulers, _sections, _reportWriter)
        End If

        If (_model.NumRStudXPlots > 0) Then
            _reportWriter.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumRStudXPlots, StringTable.ReadString(1265512), 138, 139, 3, _model.WmfRStudXPlot, _sectionCount, _labels, _rulers, _sections, _reportWriter)
        End If


        If (_model.NumRStudHatPlots > 0) Then
            _reportWriter.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumRStudHatPlots, StringTable.ReadString(1265551), 138, 139, 3, _model.WmfRStudHatPlot, _sectionCount, _labels, _rulers, _sections, _reportWriter)
        End If

        If (_model.NumPartResidXPlots > 0) Then
            _reportWriter.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumPartResidXPlots, StringTable.ReadString(1265610), 138, 139, 3, _model.WmfPartResidXPlot, _sectionCount, _labels, _rulers, _sections, _reportWriter)
        End If

        If (_model.NumResidRowPlots > 0) Then
            _reportWriter.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumResidRowPlots, StringTable.ReadString(1163549), 138, 139, 3, _model.WmfResidRowPlot, _sectionCount, _labels, _rulers, _sections, _reportWriter)
        End If

        If (_model.NumSerCorrPlots > 0) Then
            _reportWriter.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumSerCorrPlots, StringTable.ReadString(1159401), 138, 139, 3, _model.WmfSerCorrPlot, _sectionCount, _labels, _rulers, _sections, _reportWriter)
        End If

    End Sub

#Region "Multiple Regression report form structure"

    ''' <summary>
    ''' Builds the row order from panel options. The entry at index 106 and the entry at index 288
    ''' are copied straight into AllRows and ShowAOVD.
    ''' </summary>
    Private Sub LoadRowOrder(ByRef d As PlotStructures.MRType, ByRef e() As Reporting2.PanelObjType)

        d.AllRows = e(106).V(0)

        Dim Z1 As String

        ' The three strings are joined into one string of four-character fields. Each field holds
        ' the index of a panel option.
        Z1 = StringTable.ReadString(1265667)
        Z1 = Z1 + StringTable.ReadString(1265772)
        Z1 = Z1 + StringTable.ReadString(1265869)

        ' NOh is the number of four-character fields. ReDim makes Oh run from 0 to NOh, and the
        ' loop fills only 1 to NOh.
        d.NOh = Len(Z1) / 4
        ReDim d.Oh(d.NOh)
        Dim JP As Integer
        For JP = 1 To d.NOh
            ' Val reads the four characters as a number, so a field whose value is 116 yields the
            ' index 116. That index is used directly into e.
            Dim w As Integer = CInt(Val(Mid(Z1, (JP - 1) * 4 + 1, 4)))
            ' The sign records whether the option is on. If e(116).V(0) is 0, Oh(JP) becomes -116;
            ' otherwise it stays 116.
            If (e(w).V(0) = 0) Then
                d.Oh(JP) = -w
            Else
                d.Oh(JP) = w
            End If
        Next JP
        d.ShowAOVD = e(288).V(0)

    End Sub

#End Region

End Class
End Namespace
