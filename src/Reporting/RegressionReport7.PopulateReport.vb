' Fills in the title block of a linear regression report, then writes each output section that the
' options panel has switched on, in a fixed order. Title text joins strings from StringTable with
' labels from _linReg.Collab. Each section is gated by the first value of a numbered panel object.
' Influence tables share WriteInfluenceTable, and _displayMode, set just before each call, chooses
' which table it writes. Chart groups go to AutoReportModule.SyncState together with the shared
' section count, titles, rulers, lists and _reportState. The header and a closing note are written
' last.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport7

        Private Sub PopulateReport()

            _reportState.Ptt.Title = _sectionTitles(1)
            ' Line1a names the Y partition and then the X partition, each label looked up in
            ' Collab by its index.
            _reportState.Ptt.Line1a = StringTable.ReadString(566546) & _linReg.Collab(_linReg.YPartition) & StringTable.ReadString(1159147) & _linReg.Collab(_linReg.XPartition)
            _reportState.Ptt.Line1b = ""

            ' Line2a takes one of three forms: both weight and F parts, weight part only, or F
            ' part only. If neither WarningValue nor FVariableIndex is positive, Line2a is not
            ' assigned here.
            If _linReg.WarningValue > 0 And _linReg.FVariableIndex > 0 Then
                _reportState.Ptt.Line2a = StringTable.ReadString(982011) & _linReg.Collab(_linReg.WeightProbability) & StringTable.ReadString(982030) & _linReg.Collab(_linReg.FPointCount)
            ElseIf _linReg.WarningValue > 0 Then
                _reportState.Ptt.Line2a = StringTable.ReadString(982011) & _linReg.Collab(_linReg.WeightProbability)
            ElseIf _linReg.FVariableIndex > 0 Then
                _reportState.Ptt.Line2a = StringTable.ReadString(982065) & _linReg.Collab(_linReg.FPointCount)
            End If

            ' A ZWarn of zero blanks Line3a. Any other value puts a built page label there.
            If _linReg.ZWarn = 0 Then
                _reportState.Ptt.Line3a = ""
            Else
                _reportState.Ptt.Line3a = AutoReportModule.BuildPageLabel()
            End If


            '******************   Begin Output Options Panel Selections **********************
            GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

            ' With no section A items, SyncState is skipped. PictureSizeFlag and FirstSectionTitle
            ' are set on _reportState right before it is passed in. This block uses PictureSizeXY,
            ' while the later chart blocks use PictureSizeFlag.
            If _sectionACount > 0 Then
                _reportState.PictureSizeFlag = _linReg.PictureSizeXY
                _reportState.FirstSectionTitle = 1
                AutoReportModule.SyncState(_sectionACount, StringTable.ReadString(1159162), 4, 4, 21, _footerLabels, _sectionCount, _sectionTitles, _rulers, _sectionLists, _reportState)
            End If

            ' This runs before any optional section is written, whatever the panel settings.
            LifeTableCalculator.ComputeRandomizationProbability(_xValues, ResponseMatrix, ItemVariances, _linReg, _panel)

            ' A nonzero V(0) on a panel object switches its section on, and zero skips it. The
            ' sections run in the order of these checks, not in index order.
            If _panelObjects(16).V(0) <> 0 Then
                WriteReport3()
            End If

            If _panelObjects(17).V(0) <> 0 Then
                WriteHeaderSections()
            End If

            If _panelObjects(18).V(0) <> 0 Then
                WriteDescriptives()
            End If

            If _panelObjects(21).V(0) <> 0 Then
                WriteReport2()
            End If

            ' Panel object 6 holds the bootstrap switch, stored as a Double. When it is nonzero, N
            ' is set from SampleCount before RunBootstrap runs, and WriteReport4 then writes the
            ' results. CInt rounds to the nearest integer, so a SampleCount of 25 gives N = 25.
            _linReg.BootstrapType.Active = CDbl(_panelObjects(6).V(0))
            If _linReg.BootstrapType.Active <> 0.0 Then          ' Bootstrap Estimates
                _linReg.BootstrapType.N = CInt(_linReg.SampleCount)
                RegressionReport3.RunBootstrap(_xValues, ResponseMatrix, ItemVariances, _linReg, _panel)
                WriteReport4()
            End If

            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(922292))

            If _panelObjects(19).V(0) <> 0 Then
                RunAnalysis2()
            End If

            If _panelObjects(22).V(0) <> 0 Then
                WriteReport()
            End If

            If _panelObjects(20).V(0) <> 0 Then
                WriteDeterminantReport()
            End If

            If _panelObjects(23).V(0) <> 0 Then
                RunAnalysis()
            End If

            If _panelObjects(25).V(0) <> 0 Then
                BuildReport()
            End If

            If _panelObjects(26).V(0) <> 0 Then
                BuildReport2()
            End If

            ' Modes 13 and 14 are written before the chart groups. The other influence modes come
            ' after the note at the end of the chart groups.
            If _panelObjects(89).V(0) <> 0 Then
                _displayMode = 13
                WriteInfluenceTable()
            End If

            If _panelObjects(28).V(0) <> 0 Then
                _displayMode = 14
                WriteInfluenceTable()
            End If

            ' Each of the four chart groups follows the same pattern: append a note, copy
            ' PictureSizeFlag, reset FirstSectionTitle to 1, then call SyncState with that group's
            ' count and its own label array. A group with a count of zero writes nothing, not even
            ' its note.
            If _residualChartCount > 0 Then
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(982094))
                _reportState.PictureSizeFlag = _linReg.PictureSizeFlag
                _reportState.FirstSectionTitle = 1
                AutoReportModule.SyncState(_residualChartCount, StringTable.ReadString(1159223), 4, 4, 21, _noteLabels, _sectionCount, _sectionTitles, _rulers, _sectionLists, _reportState)
            End If

            If _sequenceChartCount > 0 Then
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1159264))
                _reportState.PictureSizeFlag = _linReg.PictureSizeFlag
                _reportState.FirstSectionTitle = 1
                AutoReportModule.SyncState(_sequenceChartCount, StringTable.ReadString(1159293), 4, 4, 21, _sectionCTexts, _sectionCount, _sectionTitles, _rulers, _sectionLists, _reportState)
            End If

            If _sectionDCount > 0 Then
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1159356))
                _reportState.PictureSizeFlag = _linReg.PictureSizeFlag
                _reportState.FirstSectionTitle = 1
                AutoReportModule.SyncState(_sectionDCount, StringTable.ReadString(1159401), 4, 4, 21, _axisLabels, _sectionCount, _sectionTitles, _rulers, _sectionLists, _reportState)
            End If

            If _outputCount > 0 Then
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1159510))
                _reportState.PictureSizeFlag = _linReg.PictureSizeFlag
                _reportState.FirstSectionTitle = 1
                AutoReportModule.SyncState(_outputCount, StringTable.ReadString(1159563), 4, 4, 21, _legendLabels, _sectionCount, _sectionTitles, _rulers, _sectionLists, _reportState)
            End If

            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1159630))

            ' The influence modes from here on come out in the order 12, 1, 2, 11, 3 to 8, then 9
            ' and 10.
            If _panelObjects(29).V(0) <> 0 Then
                _displayMode = 12
                WriteInfluenceTable()
            End If

            If _panelObjects(30).V(0) <> 0 Then
                _displayMode = 1
                WriteInfluenceTable()
            End If

            If _panelObjects(31).V(0) <> 0 Then
                _displayMode = 2
                WriteInfluenceTable()
            End If

            If _panelObjects(32).V(0) <> 0 Then
                _displayMode = 11
                WriteInfluenceTable()
            End If

            If _panelObjects(35).V(0) <> 0 Then
                _displayMode = 3
                WriteInfluenceTable()
            End If

            If _panelObjects(36).V(0) <> 0 Then
                _displayMode = 4
                WriteInfluenceTable()
            End If

            If _panelObjects(37).V(0) <> 0 Then
                _displayMode = 5
                WriteInfluenceTable()
            End If

            If _panelObjects(38).V(0) <> 0 Then
                _displayMode = 6
                WriteInfluenceTable()
            End If

            If _panelObjects(39).V(0) <> 0 Then
                _displayMode = 7
                WriteInfluenceTable()
            End If

            If _panelObjects(40).V(0) <> 0 Then
                _displayMode = 8
                WriteInfluenceTable()
            End If

            ' Objects 33 and 34 are checked after object 40, so modes 9 and 10 are the last
            ' influence tables written.
            If _panelObjects(33).V(0) <> 0 Then
                _displayMode = 9
                WriteInfluenceTable()
            End If

            If _panelObjects(34).V(0) <> 0 Then
                _displayMode = 10
                WriteInfluenceTable()
            End If

            ' The report header is written only after every section, with an empty string
            ' argument. The final note follows it.
            ProcDataHelpers.WriteReportHeader(_panel, _reportState, "")
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(982117))

        End Sub

    End Class
End Namespace
