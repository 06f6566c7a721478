' Prepares shared per-procedure form storage and then assembles the report by calling section
' writers in a fixed order, each gated by a flag or count. InitializeFormData passes object
' indices and help lines to the shared storage object and copies any form error into Pattern.
' BuildReport sets the file name and output path, then runs section builders and emits counted
' sections through AutoReportModule.SyncState, all sharing _outputState. It finishes by writing
' the report header and possibly a page break. Sections beyond the basic set run only when
' RatioKind is not Ratios.
Imports ZENDEZO

Namespace Reporting
Partial Friend NotInheritable Class AppraisalRatioReport

    Private Sub InitializeFormData()

        ' Returns at once if the shared storage is already initialized, so a repeat call neither
        ' reinitializes it nor changes Pattern.
        If GlobalSettings.CurrentProcDataStorage.Initialized Then Exit Sub

        Dim objIndex() As Integer
        ' The Ratios branch keeps this single Nothing entry, while other kinds replace it with
        ' three entries whose third holds a help string.
        Dim helpLines(0) As String

        ' Kinds other than Ratios get a second object index, 162, alongside 161.
        If RatioKind <> Enums._RatioType.Ratios Then
            helpLines = {Nothing, Nothing, StringTable.ReadString(1380530)}
            objIndex = {161, 162}
        Else
            objIndex = {161}
        End If

        GlobalSettings.CurrentProcDataStorage.InitializeStorage(objIndex, Nothing, 1, "", "", 163, 164, 165, 166, 167, 168, 169, _
             170, helpLines, Nothing, Nothing, PanelObjects, "")

        ' Only a non-empty form error overwrites Pattern; an empty string leaves it unchanged.
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then Pattern = GlobalSettings.CurrentProcDataStorage.FormError

    End Sub

    Private Sub BuildReport()

        StyleMapper.AppendLine(Me.ParentPanel.RichTextBox_Notes, StringTable.ReadString(824048))

        ' With a header, the file name is blanked and the output path becomes the display name of
        ' FactorList(1); otherwise both come from the string table.
        If Me._showHeader Then
            Me.FileName = ""
            Me.OutputPath = ProcDataHelpers.GetVarDisplayName(Me.FactorList(1), Me.Marker, 0)
        Else
            Me.FileName = StringTable.ReadString(822335)
            Me.OutputPath = StringTable.ReadString(374969)
        End If

        ' Each builder runs only when its flag is nonzero, and the calls run in exactly this
        ' sequence.
        If Chunk <> 0 Then WriteSummaryTable()
        If Bound <> 0 Then WriteRatioReport()
        If Offset22 <> 0 Then BuildReport5()
        If HasTitle <> 0 Then BuildReport4()
        If RatioKind <> Enums._RatioType.Ratios Then
            If ShowLegend <> 0 Then BuildPriceReport()
        End If
        If Batch <> 0 Then BuildRatioReport()
        If HasAlphaLevel <> 0 Then BuildReport2()

        'Ratios section
        If Me.Hits > 0 Then

            ' FirstSectionTitle is set to 1 before every SyncState call in this method.
            Me._outputState.FirstSectionTitle = 1

            'Fourth argument is ending offset, fifth argument is number of blank lines 
            'to insert at end.
            Me.Title = StringTable.ReadString(1380559)

            AutoReportModule.SyncState(Me.Hits, Me.Title, _
                                        123, 122, 7, Me.Names, Me.Cluster, Me.ColumnLabels, _
                                        Me.Rulers, Me.Sections, Me._outputState)

        End If

        'Proportions section
        If Me.Misses > 0 Then

            Me._outputState.FirstSectionTitle = 1

            'Fourth argument is ending offset, fifth argument is number of blank lines 
            'to insert at end.
            If Me.Misses = 1 Then
                Me.Title = StringTable.ReadString(131610)
            Else
                Me.Title = StringTable.ReadString(306785)
            End If

            AutoReportModule.SyncState(Me.Misses, _
            StringTable.ReadString(1380612) & Me.Title, _
                        101, 118, 9, Me.Headers, Me.Cluster, Me.ColumnLabels, _
                        Me.Rulers, Me.Sections, Me._outputState)

        End If

        If Me.HasScaleFactor <> 0 Then WriteNormalityTests()
        If Me.HasAxisMinimum <> 0 Then WriteAnovaSummary()

        If Me.HasAxisMaximum <> 0 Then
            ' When _groupSizes(1) is above 1, the four-step sequence runs; a size of 1 or less
            ' writes only the factor footer.
            If Me._groupSizes(1) > 1 Then

                WriteFactorHeader()
                RenderTotals()
                FillResultRows()
                ComputeHeterogeneity()
            Else
                WriteFactorFooter()
            End If
        End If

        If Me.Draws > 0 Then

            ' From here on, each SyncState section also resets PictureSizeFlag to 0, which the
            ' Ratios and Proportions sections do not.
            Me._outputState.PictureSizeFlag = 0
            Me._outputState.FirstSectionTitle = 1

            'Fourth argument is ending offset, fifth argument is number of blank lines 
            'to insert at end.
            AutoReportModule.SyncState(Me.Draws, StringTable.ReadString(1380677), _
                       4, 4, 9, Me.Keys, Me.Cluster, Me.ColumnLabels, _
                       Me.Rulers, Me.Sections, Me._outputState)

        End If

        ' The same RatioKind check as above gates this whole block of extra sections.
        If RatioKind <> Enums._RatioType.Ratios Then

            If Me.Quota <> 0 Then BuildBetaReport()
            If Me.Cap <> 0 Then WriteSpearmanSection()

            If Me.Passes > 0 Then
                Me._outputState.PictureSizeFlag = 0
                Me._outputState.FirstSectionTitle = 1
                'Fourth argument is ending offset, fifth argument is number of blank lines 
                'to insert at end.
                AutoReportModule.SyncState(Me.Passes, StringTable.ReadString(1380754), _
                           4, 4, 9, Me.Footers, Me.Cluster, Me.ColumnLabels, _
                           Me.Rulers, Me.Sections, Me._outputState)

            End If

            If Me.HasTickSpacing <> 0 Then BuildSpearmanReport()

            If Me.Failures > 0 Then
                Me._outputState.PictureSizeFlag = 0
                Me._outputState.FirstSectionTitle = 1
                'Fourth argument is ending offset, fifth argument is number of blank lines 
                'to insert at end.
                AutoReportModule.SyncState(Me.Failures, StringTable.ReadString(1380823), _
                           4, 4, 9, Me.Units, Me.Cluster, Me.ColumnLabels, _
                           Me.Rulers, Me.Sections, Me._outputState)
            End If

            If Me.HasMarkerSize <> 0 Then BuildReport3()

            If Me.Successes > 0 Then
                Me._outputState.PictureSizeFlag = 0
                Me._outputState.FirstSectionTitle = 1
                'Fourth argument is ending offset, fifth argument is number of blank lines 
                'to insert at end.
                AutoReportModule.SyncState(Me.Successes, StringTable.ReadString(1380890), _
                           4, 4, 9, Me.Tags, Me.Cluster, Me.ColumnLabels, _
                           Me.Rulers, Me.Sections, Me._outputState)
            End If

            If Me.Cutoff <> 0 Then BuildAlternateReport()
        End If

        ' The header is written after every section, so it receives the _outputState left by all
        ' the SyncState calls.
        ProcDataHelpers.WriteReportHeader(Me.ParentPanel, Me._outputState, "")

        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1

        ' VB's And evaluates both operands. A page break is added only when Repetitions is nonzero
        ' and Version2 is below Shift; for example, Repetitions 2, Version2 3 and Shift 5 give a
        ' break, after which Anchored is cleared.
        If Me.Repetitions <> 0 And Me.Version2 < Me.Shift Then
            AutoReportModule.HandlePageBreak(Me._outputState)
            GlobalSettings.CurrentSheetFormat.Anchored = 0
        End If

    End Sub

End Class

End Namespace
