' Builds one regression report page and copies panel settings into the model. RenderPanelPage
' fills Columns and the title block in HeaderInfo, then runs each section writer whose panel
' object flag (V(0)) is set, writes the level 2 header, and ends with the plot sections. Section
' writers share class fields set just before each call, such as ReportMode and Priority. Order
' matters: eight writers run before the header, bootstrap panels are placed between sections, and
' the eigen decomposition runs ahead of the matrix writers. ApplyRowMapping turns a list of
' four-character codes into the signed Oh array.
Namespace Reporting
Partial Friend NotInheritable Class PanelReportWriter

    Private Sub RenderPanelPage()
        'Subroutine to create the output
        Columns = RegressionEngine.CountLongLabelsInRange(_model.NAX, _model.Mdl.NoInt, _model.Indices, _model.Mdl.XLab, _model.SkipChars)

'______________________________________________________________________________
'  Title information (Sheet 1)
'______________________________________________________________________________

        'Optionally refine the title
        If _model.Rob.Active = 0.0# Then
            HeaderInfo.Ptt.Title = StringTable.ReadString(890503) 'Multiple Regression
        Else
            HeaderInfo.Ptt.Title = StringTable.ReadString(1265322)
            ' If Rob.bx is not 0, 1 or 2, no suffix is added, so Rob.C follows the base string
            ' directly.
            Select Case _model.Rob.bx
                Case 0
                    HeaderInfo.Ptt.Title = HeaderInfo.Ptt.Title & StringTable.ReadString(1265389)
                Case 1
                    HeaderInfo.Ptt.Title = HeaderInfo.Ptt.Title & StringTable.ReadString(1265428)
                Case 2
                    HeaderInfo.Ptt.Title = HeaderInfo.Ptt.Title & StringTable.ReadString(1265471)
            End Select
            HeaderInfo.Ptt.Title = HeaderInfo.Ptt.Title & _model.Rob.C & StringTable.ReadString(37224)
        End If
        HeaderInfo.Ptt.Line1a = StringTable.ReadString(838095) 'Dependent Variable:
        HeaderInfo.Ptt.Line1b = _model.Mdl.VLab(_model.YPos)
        ' With no frequency column (FreqColumn zero or below), both Line2 fields are set to empty
        ' strings rather than left unchanged.
        If _model.FreqColumn > 0 Then
            HeaderInfo.Ptt.Line2a = StringTable.ReadString(835205) 'Frequency
            HeaderInfo.Ptt.Line2b = _model.Mdl.VLab(_model.FreqPos)
        Else
            HeaderInfo.Ptt.Line2a = ""
            HeaderInfo.Ptt.Line2b = ""
        End If
        ' Line3 is cleared on every call. Only Line3a can be refilled, when ZWarn is nonzero, so
        ' Line3b always ends up empty.
        HeaderInfo.Ptt.Line3a = ""
        HeaderInfo.Ptt.Line3b = ""
        If _model.ZWarn <> 0 Then
            HeaderInfo.Ptt.Line3a = AutoReportModule.BuildPageLabel()
        End If
        If Len(_model.Warning) > 0 Then
            HeaderInfo.Ptt.Line4a = _model.Warning
        End If

        'Reset counter for numbering the subtitles
        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

        ' These writers run before WriteReportHeader, so their sections come ahead of the level 2
        ' header.
        If _panelObjects(257).V(0) <> 0 Then WriteFitStatistics()
        If _panelObjects(212).V(0) <> 0 Then WriteSummaryRows()
        If _panelObjects(213).V(0) <> 0 Then BuildCorrelationReport()
        ' This test uses = 1 rather than <> 0, so a flag of 2 does not run the writer. A zero
        ' SSType also skips it whatever the flag.
        If _panelObjects(198).V(0) = 1 And Not (_model.SSType = 0) Then WriteSumsTable()
        If _panelObjects(199).V(0) = 1 And Not (_model.SSType = 0) Then FillPoissonTable()
        If _panelObjects(214).V(0) <> 0 Then WritePowerTable()
        If _panelObjects(215).V(0) <> 0 Then WriteConfidenceTable()
        If _panelObjects(242).V(0) <> 0 Then WriteEquation()

        'Procedure Level 2 header
        ProcDataHelpers.WriteReportHeader(_panelForm, HeaderInfo, "")

        ' BT.N must be copied from the model's N before RunBootstrap. RenderPanel(0) then places
        ' the first bootstrap panel before the summary sections. Panels 1 and 2 are placed further
        ' down.
        If _model.BT.Active <> 0.0# Then
            _model.BT.N = _model.N
            RegressionCalculations.RunBootstrap(_model, _panelForm)
            RenderPanel(0)
        End If

        If _panelObjects(216).V(0) <> 0 Then WriteModelSummary()
        If _panelObjects(288).V(0) <> 0 Then WriteSummary()
        If _panelObjects(255).V(0) <> 0 Then ComputeNormalityReport()
        If _panelObjects(256).V(0) <> 0 Then BuildReport()
        If _panelObjects(258).V(0) <> 0 Then WritePressSummary()
        If _panelObjects(217).V(0) <> 0 Then FillNotesAndResults()
        ' Requires NoInt = 0 as well as the flag.
        If _panelObjects(218).V(0) <> 0 And (_model.Mdl.NoInt = 0) Then BuildRegressionReport()
        If _panelObjects(219).V(0) <> 0 Then WriteSimpleCorrTable()
        If _panelObjects(220).V(0) <> 0 Then BuildReport2()
        If _panelObjects(225).V(0) <> 0 Then WriteAlphaRows()

        ' The decomposition runs once for all four matrix writers and is skipped when none of them
        ' is requested.
        If _panelObjects(226).V(0) <> 0 Or _panelObjects(227).V(0) <> 0 Or _panelObjects(228).V(0) <> 0 Or _panelObjects(229).V(0) <> 0 Then
            RegressionEngine.ComputeEigenDecomposition(_model)
        End If
        ' ReportMode is set before each call, so the same two routines give mode 1 and mode 2
        ' output. For example, with flags 226 and 229 set, BuildMatrixReport runs in mode 1 and
        ' FillMatrixReport in mode 2.
        If _panelObjects(226).V(0) <> 0 Then
            ReportMode = 1
            BuildMatrixReport()
        End If
        If _panelObjects(227).V(0) <> 0 Then
            ReportMode = 1
            FillMatrixReport()
        End If
        If _panelObjects(228).V(0) <> 0 Then
            ReportMode = 2
            BuildMatrixReport()
        End If
        If _panelObjects(229).V(0) <> 0 Then
            ReportMode = 2
            FillMatrixReport()
        End If

        ' The Priority 5 influence report needs both an active Rob and flag 113. Priorities 1 to 4
        ' follow in fixed order, with bootstrap panels 1 and 2 after priorities 1 and 2.
        If _model.Rob.Active <> 0.0# Then
            If _panelObjects(113).V(0) <> 0 Then
                Priority = 5
                WriteInfluenceReport()
            End If
        End If
        If _panelObjects(221).V(0) <> 0 Then
            Priority = 1
            WriteInfluenceReport()
        End If
        If _model.BT.Active <> 0.0# Then
            RenderPanel(1)
        End If
        If _panelObjects(222).V(0) <> 0 Then
            Priority = 2
            WriteInfluenceReport()
        End If
        If _model.BT.Active <> 0.0# Then
            RenderPanel(2)
        End If
        If _panelObjects(223).V(0) <> 0 Then
            Priority = 3
            WriteInfluenceReport()
        End If
        If _panelObjects(224).V(0) <> 0 Then
            Priority = 4
            WriteInfluenceReport()
        End If
        If _panelObjects(230).V(0) <> 0 Then BuildObservationReport()

        'Plot sections
        If _model.NumYvsXPlots > 0 Then
            ' FirstSectionTitle is reset to 1 before each plot group. A group runs only when its
            ' plot count is above zero.
            HeaderInfo.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumYvsXPlots, StringTable.ReadString(657598), 138, 139, 3, _model.WmfYvsXPlot, RulerCount, Labels2, Rulers, Sections, HeaderInfo)
        End If
        If _model.NumHistos > 0 Then
            HeaderInfo.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumHistos, StringTable.ReadString(657623), 138, 139, 3, _model.WmfHisto, RulerCount, Labels2, Rulers, Sections, HeaderInfo)
        End If
        If _model.NumResidXPlots > 0 Then
            HeaderInfo.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumResidXPlots, StringTable.ReadString(1159223), 138, 139, 3, _model.WmfResidXPlot, RulerCount, Labels2, Rulers, Sections, HeaderInfo)
        End If
        If _model.NumResidYhatPlots > 0 Then
            HeaderInfo.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumResidYhatPlots, StringTable.ReadString(1112971), 138, 139, 3, _model.WmfResidYhatPlot, RulerCount, Labels2, Rulers, Sections, HeaderInfo)
        End If
        If _model.NumRStudXPlots > 0 Then
            HeaderInfo.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumRStudXPlots, StringTable.ReadString(1265512), 138, 139, 3, _model.WmfRStudXPlot, RulerCount, Labels2, Rulers, Sections, HeaderInfo)
        End If
        If _model.NumRStudHatPlots > 0 Then
            HeaderInfo.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumRStudHatPlots, StringTable.ReadString(1265551), 138, 139, 3, _model.WmfRStudHatPlot, RulerCount, Labels2, Rulers, Sections, HeaderInfo)
        End If
        If _model.NumPartResidXPlots > 0 Then
            HeaderInfo.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumPartResidXPlots, StringTable.ReadString(1265610), 138, 139, 3, _model.WmfPartResidXPlot, RulerCount, Labels2, Rulers, Sections, HeaderInfo)
        End If
        If _model.NumResidRowPlots > 0 Then
            HeaderInfo.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumResidRowPlots, StringTable.ReadString(1163549), 138, 139, 3, _model.WmfResidRowPlot, RulerCount, Labels2, Rulers, Sections, HeaderInfo)
        End If
        If _model.NumSerCorrPlots > 0 Then
            HeaderInfo.FirstSectionTitle = 1
            AutoReportModule.SyncState(_model.NumSerCorrPlots, StringTable.ReadString(1159401), 138, 139, 3, _model.WmfSerCorrPlot, RulerCount, Labels2, Rulers, Sections, HeaderInfo)
        End If

    End Sub

    ''' <summary>
    ''' Copies row and display settings from the panel objects into the model. It also builds
    ''' model.Oh, where each entry is an object index whose sign records that object's flag.
    ''' </summary>
    Private Sub ApplyRowMapping(ByRef model As PlotStructures.MRType, ByRef objects() As Reporting2.PanelObjType)
        model.AllRows = objects(106).V(0)

        'Create the overhead array
        Dim codes As String = StringTable.ReadString(1265667)
        codes &= StringTable.ReadString(1265772)
        codes &= StringTable.ReadString(1265869)
        ' The count is the length divided by 4. For example, 12 characters give NOh = 3.
        model.NOh = Len(codes) / 4
        ' ReDim makes indices 0 to NOh. The loop fills only 1 to NOh, so element 0 is left
        ' untouched.
        ReDim model.Oh(model.NOh)
        Dim i, j As Integer
        For i = 1 To model.NOh
            ' Field i starts at character (i - 1) * 4 + 1. For i = 2 this covers characters 5 to
            ' 8.
            j = Val(Mid(codes, (i - 1) * 4 + 1, 4))
            ' An index whose flag is zero is stored negated. For example, the field "0042" with a
            ' zero flag gives -42, and with any other flag gives 42.
            If objects(j).V(0) = 0 Then
                model.Oh(i) = -j
            Else
                model.Oh(i) = j
            End If
        Next i
        ' ShowAOVD comes from object 288, the same flag that gates WriteSummary in
        ' RenderPanelPage.
        model.ShowAOVD = objects(288).V(0)
    End Sub

End Class
End Namespace
