' Fills the regression report in one fixed sequence. First it sets the header lines from the
' results, then it calls each writer whose panel object holds a nonzero V(0). It then adds one
' section per non-empty plot family. Several writers share class state that PopulateReport sets
' just before calling them, so the order of calls matters: _analysisMode, _reportKind, the
' bootstrap step and the eigen decomposition. FillRowTable is separate. It turns a packed list of
' four-character panel indices into a signed list of which rows are switched on.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport

    Private Sub PopulateReport()

        ' Computed before any section is written, so every writer below sees the same
        ' _selectedIndex.
        _selectedIndex = RegressionEngine.CountLongLabelsInRange(_results.NAX, _results.Mdl.NoInt, _results.Indices, _results.Mdl.XLab, _results.SkipChars)

        _header.Ptt.Title = StringTable.ReadString(1392230)

        _header.Ptt.Line1a = StringTable.ReadString(838095)
        _header.Ptt.Line1b = _results.Mdl.VLab(_results.YPos)

        If _results.FreqColumn > 0 Then
            _header.Ptt.Line2a = StringTable.ReadString(835205)
            _header.Ptt.Line2b = _results.Mdl.VLab(_results.FreqPos)
        Else
            _header.Ptt.Line2a = ""
            _header.Ptt.Line2b = ""
        End If

        _header.Ptt.Line3a = ""
        _header.Ptt.Line3b = ""
        If _results.ZWarn <> 0 Then
            _header.Ptt.Line3a = AutoReportModule.BuildPageLabel()
        End If

        ' Line4a is only assigned when a warning exists. An empty warning leaves whatever value
        ' Line4a already held.
        If Len(_results.Warning) > 0 Then
            _header.Ptt.Line4a = _results.Warning
        End If

        ' The shared sheet format flag is reset before any section writer runs.
        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

        If _panelObjects(257).V(0) <> 0 Then
            WriteDiagnostics()
        End If

        If _panelObjects(212).V(0) <> 0 Then
            WriteMeanTable()
        End If

        If _panelObjects(213).V(0) <> 0 Then
            BuildMatrixTable()
        End If

        ' These two sections need both their panel value to equal exactly 1 and SSType to be
        ' nonzero. VB's And evaluates both sides, so the order of the tests does not change the
        ' result.
        If _panelObjects(198).V(0) = 1 And _results.SSType <> 0 Then
            WritePoissonReport()
        End If

        If _panelObjects(199).V(0) = 1 And _results.SSType <> 0 Then
            AddPoissonDetailRows()
        End If

        If _panelObjects(214).V(0) <> 0 Then
            WriteStudyDetails()
        End If

        If _panelObjects(215).V(0) <> 0 Then
            WritePredictionTable()
        End If

        If _panelObjects(242).V(0) <> 0 Then
            WriteCoefficientSummary()
        End If

        ' The header is handed over only after all its lines are set above.
        ProcDataHelpers.WriteReportHeader(_panel, _header, "")

        ' BT.N is copied from the result count before RunBootstrap runs. WriteReportSection(0)
        ' follows the bootstrap run, and sections 1 and 2 are written later, each right after
        ' report kinds 1 and 2.
        If _results.BT.Active <> 0 Then
            _results.BT.N = _results.N
            RegressionCalculations.RunBootstrap(_results, _panel)
            WriteReportSection(0)
        End If

        If _panelObjects(216).V(0) <> 0 Then
            WriteReport()
        End If

        If _panelObjects(288).V(0) <> 0 Then
            WriteResults()
        End If

        If _panelObjects(255).V(0) <> 0 Then
            RunNormalityTests()
        End If

        If _panelObjects(256).V(0) <> 0 Then
            WriteReport2()
        End If

        If _panelObjects(258).V(0) <> 0 Then
            WritePressure()
        End If

        If _panelObjects(217).V(0) <> 0 Then
            WriteReport3()
        End If

        ' The model summary is skipped whenever NoInt is nonzero, even if its panel value is set.
        If _panelObjects(218).V(0) <> 0 And _results.Mdl.NoInt = 0 Then
            WriteModelSummary()
        End If

        If _panelObjects(219).V(0) <> 0 Then
            WriteSecondTable()
        End If

        If _panelObjects(220).V(0) <> 0 Then
            WriteReportBody()
        End If

        If _panelObjects(225).V(0) <> 0 Then
            WriteHeader()
        End If

        ' The eigen decomposition runs once if any of the four tables below is requested, and it
        ' runs before any of them. Or evaluates every operand.
        If _panelObjects(226).V(0) <> 0 _
           Or _panelObjects(227).V(0) <> 0 _
           Or _panelObjects(228).V(0) <> 0 _
           Or _panelObjects(229).V(0) <> 0 Then
            RegressionEngine.ComputeEigenDecomposition(_results)
        End If

        ' BuildCorrelationTable and FillMatrixTable read _analysisMode. Each pair runs first with
        ' mode 1 (226, 227) and then with mode 2 (228, 229).
        If _panelObjects(226).V(0) <> 0 Then
            _analysisMode = 1
            BuildCorrelationTable()
        End If
        If _panelObjects(227).V(0) <> 0 Then
            _analysisMode = 1
            FillMatrixTable()
        End If

        If _panelObjects(228).V(0) <> 0 Then
            _analysisMode = 2
            BuildCorrelationTable()
        End If
        If _panelObjects(229).V(0) <> 0 Then
            _analysisMode = 2
            FillMatrixTable()
        End If

        ' Report kind 5 is written only when the Rob part of the results is active and its panel
        ' value is also set.
        If _results.Rob.Active <> 0 Then
            If _panelObjects(113).V(0) <> 0 Then
                ' _reportKind picks which report BuildReport writes, so it is set before every
                ' call.
                _reportKind = 5
                BuildReport()
            End If
        End If

        If _panelObjects(221).V(0) <> 0 Then
            _reportKind = 1
            BuildReport()
        End If
        If _results.BT.Active <> 0 Then
            WriteReportSection(1)
        End If

        If _panelObjects(222).V(0) <> 0 Then
            _reportKind = 2
            BuildReport()
        End If
        If _results.BT.Active <> 0 Then
            WriteReportSection(2)
        End If

        If _panelObjects(223).V(0) <> 0 Then
            _reportKind = 3
            BuildReport()
        End If

        If _panelObjects(224).V(0) <> 0 Then
            _reportKind = 4
            BuildReport()
        End If

        If _panelObjects(230).V(0) <> 0 Then
            BuildObservationTable()
        End If

        ' Each plot family with a nonzero count becomes one section. FirstSectionTitle is set to 1
        ' before each call. Every call gets the same fixed arguments 138, 139 and 3, plus the
        ' shared section count, titles, rulers, lists and header, in the order of the If blocks
        ' here.
        If _results.NumYvsXPlots > 0 Then
            _header.FirstSectionTitle = 1
            AutoReportModule.SyncState(_results.NumYvsXPlots, StringTable.ReadString(657598), 138, 139, 3, _results.WmfYvsXPlot, _sectionCount, _sectionTitles, _rulers, _sectionLists, _header)
        End If

        If _results.NumHistos > 0 Then
            _header.FirstSectionTitle = 1
            AutoReportModule.SyncState(_results.NumHistos, StringTable.ReadString(657623), 138, 139, 3, _results.WmfHisto, _sectionCount, _sectionTitles, _rulers, _sectionLists, _header)
        End If

        If _results.NumResidXPlots > 0 Then
            _header.FirstSectionTitle = 1
            AutoReportModule.SyncState(_results.NumResidXPlots, StringTable.ReadString(1159223), 138, 139, 3, _results.WmfResidXPlot, _sectionCount, _sectionTitles, _rulers, _sectionLists, _header)
        End If

        If _results.NumResidYhatPlots > 0 Then
            _header.FirstSectionTitle = 1
            AutoReportModule.SyncState(_results.NumResidYhatPlots, StringTable.ReadString(1112971), 138, 139, 3, _results.WmfResidYhatPlot, _sectionCount, _sectionTitles, _rulers, _sectionLists, _header)
        End If

        If _results.NumRStudXPlots > 0 Then
            _header.FirstSectionTitle = 1
            AutoReportModule.SyncState(_results.NumRStudXPlots, StringTable.ReadString(1265512), 138, 139, 3, _results.WmfRStudXPlot, _sectionCount, _sectionTitles, _rulers, _sectionLists, _header)
        End If

        If _results.NumRStudHatPlots > 0 Then
            _header.FirstSectionTitle = 1
            AutoReportModule.SyncState(_results.NumRStudHatPlots, StringTable.ReadString(1265551), 138, 139, 3, _results.WmfRStudHatPlot, _sectionCount, _sectionTitles, _rulers, _sectionLists, _header)
        End If

        If _results.NumPartResidXPlots > 0 Then
            _header.FirstSectionTitle = 1
            AutoReportModule.SyncState(_results.NumPartResidXPlots, StringTable.ReadString(1265610), 138, 139, 3, _results.WmfPartResidXPlot, _sectionCount, _sectionTitles, _rulers, _sectionLists, _header)
        End If

        If _results.NumResidRowPlots > 0 Then
            _header.FirstSectionTitle = 1
            AutoReportModule.SyncState(_results.NumResidRowPlots, StringTable.ReadString(1163549), 138, 139, 3, _results.WmfResidRowPlot, _sectionCount, _sectionTitles, _rulers, _sectionLists, _header)
        End If

        If _results.NumSerCorrPlots > 0 Then
            _header.FirstSectionTitle = 1
            AutoReportModule.SyncState(_results.NumSerCorrPlots, StringTable.ReadString(1159401), 138, 139, 3, _results.WmfSerCorrPlot, _sectionCount, _sectionTitles, _rulers, _sectionLists, _header)
        End If

    End Sub

    ''' <summary>
    ''' Fills the structure the caller passes ByRef. model is changed in place, and objects is only
    ''' read.
    ''' </summary>
    Private Sub FillRowTable(ByRef model As PlotStructures.MRType, ByRef objects As Reporting2.PanelObjType())
        model.AllRows = CInt(objects(106).V(0))
        ' The three strings are joined into one run of four-character chunks. Each chunk is parsed
        ' with Val as an index into objects.
        Dim codes As String = StringTable.ReadString(1265667)
        codes = codes & StringTable.ReadString(1265772)
        codes = codes & StringTable.ReadString(1265869)
        ' Len / 4 is floating division and CInt rounds the result. When the joined length is a
        ' multiple of four, the count equals the number of chunks; for example, 12 characters give
        ' NOh = 3.
        model.NOh = CInt(Len(codes) / 4)
        ' The array is sized 0 to NOh, but the loop only fills 1 to NOh, so slot 0 keeps its
        ' default.
        ReDim model.Oh(model.NOh)
        Dim CurrentRow As Integer
        For CurrentRow = 1 To model.NOh
            Dim index As Integer
            index = CInt(Val(Mid(codes, (CurrentRow - 1) * 4 + 1, 4)))
            ' The sign records the state. With a chunk "0123", Oh holds -123 when
            ' objects(123).V(0) is 0 and 123 otherwise.
            If objects(index).V(0) = 0 Then
                model.Oh(CurrentRow) = 0 - index
            Else
                model.Oh(CurrentRow) = index
            End If
        Next CurrentRow
        ' Panel object 288 is the same value that decides whether PopulateReport calls
        ' WriteResults.
        model.ShowAOVD = CInt(objects(288).V(0))
    End Sub

End Class
End Namespace
