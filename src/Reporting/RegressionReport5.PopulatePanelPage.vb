' Fills the regression report's panel page by setting the title and heading lines from the model,
' then calling each section writer whose panel flag is set, in a fixed order. The report header is
' written after the first group of sections. Bootstrapping, the eigen decomposition and the shared
' LayoutMode and SectionMode fields are set just before the sections that follow them. Non-empty
' first and second section lists are then passed to AutoReportModule.SyncState. A separate helper
' turns a packed list of four-character panel indices into a signed row list.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport5

#Region "Variables"

#End Region

#Region "Run"
    Private Sub PopulatePanelPage()
        LineCount = RegressionEngine.CountLongLabelsInRange(_model.NAX, _model.Mdl.NoInt, _model.Indices, _model.Mdl.XLab, _model.SkipChars)
        ' When Rob.Active is nonzero, the title is built from a base string, a suffix chosen by
        ' Rob.bx, the value Rob.C and a closing string; a bx other than 0, 1 or 2 adds no suffix.
        If _model.Rob.Active = 0 Then
            _reportState.Ptt.Title = StringTable.ReadString(1269441)
        Else
            _reportState.Ptt.Title = StringTable.ReadString(1265322)
            Select Case _model.Rob.bx
                Case 0
                    _reportState.Ptt.Title = _reportState.Ptt.Title & StringTable.ReadString(1269512)
                Case 1
                    _reportState.Ptt.Title = _reportState.Ptt.Title & StringTable.ReadString(1269547)
                Case 2
                    _reportState.Ptt.Title = _reportState.Ptt.Title & StringTable.ReadString(1269586)
            End Select
            _reportState.Ptt.Title = _reportState.Ptt.Title & _model.Rob.C & StringTable.ReadString(37224)
        End If
        _reportState.Ptt.Line1a = StringTable.ReadString(1146812)
        _reportState.Ptt.Line1b = _model.Mdl.VLab(_model.YPos)
        ' Both Line2 fields are cleared when FreqColumn is zero or negative, so no text from an
        ' earlier page carries over.
        If _model.FreqColumn > 0 Then
            _reportState.Ptt.Line2a = StringTable.ReadString(835205)
            _reportState.Ptt.Line2b = _model.Mdl.VLab(_model.FreqPos)
        Else
            _reportState.Ptt.Line2a = ""
            _reportState.Ptt.Line2b = ""
        End If
        _reportState.Ptt.Line3a = ""
        _reportState.Ptt.Line3b = ""
        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

        If _panelObjects(257).V(0) <> 0 Then WriteFitStatistics()
        If _panelObjects(212).V(0) <> 0 Then WriteVariableSummary()
        If _panelObjects(213).V(0) <> 0 Then BuildSimpleCorrelationTable()
        ' These two sections need the flag to equal exactly 1, not just be nonzero, and also need
        ' SSType to be nonzero.
        If _panelObjects(198).V(0) = 1 And Not (_model.SSType = 0) Then WriteSumSquaresSection()
        If _panelObjects(199).V(0) = 1 And Not (_model.SSType = 0) Then BuildPoissonTable()
        If _panelObjects(214).V(0) <> 0 Then WriteAlphaSummary()
        If _panelObjects(215).V(0) <> 0 Then WriteConfidenceSummary()
        If _panelObjects(361).V(0) <> 0 Then WriteBetaNotes()
        If _panelObjects(242).V(0) <> 0 Then WriteCoefficientSummary()

        ProcDataHelpers.WriteReportHeader(_panel, _reportState, "")

        ' N is copied into BT.N before RunBootstrap, and BuildReport3 runs only when bootstrapping
        ' is active.
        If (_model.BT.Active <> 0) Then 'Bootstrapping
            _model.BT.N = _model.N 'Set Count for bootstrap
            RegressionCalculations.RunBootstrap(_model, _panel)
            BuildReport3()
        End If

        If _panelObjects(216).V(0) <> 0 Then WriteModelSummary()
        If _panelObjects(288).V(0) <> 0 Then WriteModelSummary2()
        If _panelObjects(258).V(0) <> 0 Then WriteSectionSummary()
        If _panelObjects(255).V(0) <> 0 Then RunNormalityTests()
        If _panelObjects(256).V(0) <> 0 Then BuildReport()
        If _panelObjects(217).V(0) <> 0 Then WriteDetailTable()
        ' This summary is skipped whenever Mdl.NoInt is nonzero.
        If _panelObjects(218).V(0) <> 0 And _model.Mdl.NoInt = 0 Then PrintRegressionSummary()
        If _panelObjects(219).V(0) <> 0 Then GenerateReport()
        If _panelObjects(220).V(0) <> 0 Then WriteSummaryTable()
        If _panelObjects(225).V(0) <> 0 Then WriteValueRows()
        ' The eigen decomposition runs at most once, even when several of the four flags are set,
        ' and always before any section those flags enable.
        If _panelObjects(226).V(0) <> 0 Or _panelObjects(227).V(0) <> 0 _
                Or _panelObjects(228).V(0) <> 0 Or _panelObjects(229).V(0) <> 0 Then RegressionEngine.ComputeEigenDecomposition(_model)

        ' Each of the two methods below is called once per set flag, with LayoutMode set to 1 for
        ' flags 226 and 227 and to 2 for flags 228 and 229.
        If _panelObjects(226).V(0) <> 0 Then
            LayoutMode = 1
            PrintEvidenceTable()
        End If
        If _panelObjects(227).V(0) <> 0 Then
            LayoutMode = 1
            BuildPageTable()
        End If
        If _panelObjects(228).V(0) <> 0 Then
            LayoutMode = 2
            PrintEvidenceTable()
        End If
        If _panelObjects(229).V(0) <> 0 Then
            LayoutMode = 2
            BuildPageTable()
        End If

        ' SectionMode 5 is used only when Rob.Active is nonzero and flag 113 is set; modes 1 to 4
        ' follow flags 221 to 224 whatever Rob.Active holds.
        If _model.Rob.Active <> 0 Then
            If _panelObjects(113).V(0) <> 0 Then
                SectionMode = 5
                BuildReport2()
            End If
        End If
        If _panelObjects(221).V(0) <> 0 Then
            SectionMode = 1
            BuildReport2()
        End If
        If _panelObjects(222).V(0) <> 0 Then
            SectionMode = 2
            BuildReport2()
        End If
        If _panelObjects(223).V(0) <> 0 Then
            SectionMode = 3
            BuildReport2()
        End If
        If _panelObjects(224).V(0) <> 0 Then
            SectionMode = 4
            BuildReport2()
        End If
        If _panelObjects(230).V(0) <> 0 Then BuildCorrelationReport()

        ' FirstSectionTitle is set to 1 before each SyncState call, and a list with a count of
        ' zero is skipped.
        If FirstSectionCount > 0 Then
            _reportState.FirstSectionTitle = 1
            AutoReportModule.SyncState(FirstSectionCount, StringTable.ReadString(1269623), 138, 139, 3, FirstSectionLabels, SectionIndex, SectionTitles, _rulers, _sectionLists, _reportState)
        End If
        If SecondSectionCount > 0 Then
            _reportState.FirstSectionTitle = 1
            AutoReportModule.SyncState(SecondSectionCount, StringTable.ReadString(657623), 138, 139, 3, SecondSectionLabels, SectionIndex, SectionTitles, _rulers, _sectionLists, _reportState)
        End If
    End Sub


#End Region

#Region "Summary"
    ''' <summary>
    ''' Fills MR from the panel flags. AllRows and ShowAOVD are copied straight from flags 106 and
    ''' 288.
    ''' </summary>
    Private Sub ParseLayoutRows( _
            ByRef MR As PlotStructures.MRType, _
            ByRef ObjPars() As Reporting2.PanelObjType)

        Dim MrTe As String
        MR.AllRows = ObjPars(106).V(0)
        MrTe = StringTable.ReadString(1265667)
        MrTe = MrTe & StringTable.ReadString(1265772)
        MrTe = MrTe & StringTable.ReadString(1265869)
        ' The joined text holds one four-character panel index per entry, so the entry count is
        ' its length divided by 4. Oh is sized to NOh and filled from index 1, so Oh(0) stays
        ' unused.
        MR.NOh = Len(MrTe) / 4
        ReDim MR.Oh(MR.NOh)
        Dim i As Integer, j As Integer
        For i = 1 To MR.NOh
            j = Val(Mid(MrTe, (i - 1) * 4 + 1, 4))
            ' For a chunk reading 0216, j is 216, and Oh(i) becomes -216 when flag 216 is zero or
            ' 216 when it is set.
            If ObjPars(j).V(0) = 0 Then
                MR.Oh(i) = -j
            Else
                MR.Oh(i) = j
            End If
        Next i
        MR.ShowAOVD = ObjPars(288).V(0)
    End Sub


#End Region

End Class
End Namespace
