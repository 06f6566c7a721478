' Fills the report's title and header lines from the string table and the model results, then
' writes each output section whose panel switch is set, in a fixed order. Summary and estimate
' sections are written before the panel form is created through ProcDataHelpers.WriteReportHeader,
' and the coefficient and observation sections after it. Six groups of section-framework labels
' are then passed to AutoReportModule.SyncState, each only when its count is positive.
Namespace Reporting

Partial Friend NotInheritable Class RegressionReportBuilder

    ' Counts

    ' Section framework

    Private Sub BuildReportHeader()
        Dim txt As String
        '
        _reportTable.Ptt.Title = StringTable.ReadString(1271286)
        '
        _reportTable.Ptt.Line1a = StringTable.ReadString(838095)
        ' Line1b holds the label that VLab returns for the index YPos.
        _reportTable.Ptt.Line1b = _modelResults.Mdl.VLab(_modelResults.YPos)
        '
        _reportTable.Ptt.Line2a = ""
        _reportTable.Ptt.Line2b = ""
        _reportTable.Ptt.Line3a = ""
        _reportTable.Ptt.Line3b = ""
        '
        If _modelResults.ZWarn <> 0 Then _reportTable.Ptt.Line3a = AutoReportModule.BuildPageLabel()
        ' Line4a is set only when Warning is non-empty; otherwise it keeps whatever value it
        ' already had.
        If Len(_modelResults.Warning) > 0 Then _reportTable.Ptt.Line4a = _modelResults.Warning
        '
        GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
        '
        If _panelObjects(257).V(0) <> 0 Then WriteDataSummary()
        If _panelObjects(212).V(0) <> 0 Then WriteMeanTable()
        If _panelObjects(213).V(0) <> 0 Then WriteCorrelationTable()
        If _panelObjects(214).V(0) <> 0 Or _panelObjects(242).V(0) <> 0 Then WriteBetaEstimates()
        If _panelObjects(215).V(0) <> 0 Then WriteStandardizedBetas()
        If _panelObjects(216).V(0) <> 0 Then WriteModelSummary()
        '
        ' Create panel form
        '
        ProcDataHelpers.WriteReportHeader(_panelForm, _reportTable, "")
        '
        If _panelObjects(256).V(0) <> 0 Then WriteCoefficientTables()
        If _panelObjects(221).V(0) <> 0 Then
            ' The same routine runs up to three times, once per set switch, with _outputMode set
            ' to 1, 2 or 3 just before each call.
            _outputMode = 1
            WriteObservationRows()
        End If
        If _panelObjects(222).V(0) <> 0 Then
            _outputMode = 2
            WriteObservationRows()
        End If
        If _panelObjects(223).V(0) <> 0 Then
            _outputMode = 3
            WriteObservationRows()
        End If
        '
        ' Sections framework
        '
        Const NSF = 138 ' # of section framework sections
        If _sectionCountSixth > 0 Then
            _reportTable.FirstSectionTitle = 1
            txt = StringTable.ReadString(657598)
            Call AutoReportModule.SyncState(_sectionCountSixth, txt, NSF, 139, 21, _sectionLabelsSixth, _sectionStyle, _messageTable, _rulers, _sectionLists, _reportTable)
        End If
        If _sectionCountThird > 0 Then
            _reportTable.FirstSectionTitle = 1
            txt = StringTable.ReadString(657623)
            Call AutoReportModule.SyncState(_sectionCountThird, txt, NSF, 139, 21, _sectionLabelsThird, _sectionStyle, _messageTable, _rulers, _sectionLists, _reportTable)
        End If
        If _sectionCountFifth > 0 Then
            _reportTable.FirstSectionTitle = 1
            txt = StringTable.ReadString(1159223)
            Call AutoReportModule.SyncState(_sectionCountFifth, txt, NSF, 139, 21, _sectionLabelsFifth, _sectionStyle, _messageTable, _rulers, _sectionLists, _reportTable)
        End If
        If _sectionCountFourth > 0 Then
            _reportTable.FirstSectionTitle = 1
            txt = StringTable.ReadString(1112971)
            Call AutoReportModule.SyncState(_sectionCountFourth, txt, NSF, 139, 21, _sectionLabelsFourth, _sectionStyle, _messageTable, _rulers, _sectionLists, _reportTable)
        End If
        If _sectionCountSecond > 0 Then
            _reportTable.FirstSectionTitle = 1
            txt = StringTable.ReadString(1163549)
            Call AutoReportModule.SyncState(_sectionCountSecond, txt, NSF, 139, 21, _sectionLabelsSecond, _sectionStyle, _messageTable, _rulers, _sectionLists, _reportTable)
        End If
        If _sectionCountFirst > 0 Then
            _reportTable.FirstSectionTitle = 1
            txt = StringTable.ReadString(1159401)
            Call AutoReportModule.SyncState(_sectionCountFirst, txt, NSF, 139, 21, _sectionLabelsFirst, _sectionStyle, _messageTable, _rulers, _sectionLists, _reportTable)
        End If
    End Sub

End Class

End Namespace
