' Builds the appraisal ratio report from the settings panel: it reads options from fixed indices
' of the panel object array into class fields, then runs the report once per selected group. Setup
' runs first and in order: number formats, the date-variable options, the minimum and maximum
' ratio bounds, the second-variable captions and the factor variables for the chosen ratio type.
' Each group then passes through LoadSettings, CheckData, LoadInputs, ComputeDeviations,
' BuildTitle and BuildReport. These share state through fields such as Pattern and
' FactorEntryValue. A settings report follows the loop, runtime errors exit through L1 and L0, and
' setup failures exit through L2.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class AppraisalRatioReport

    ''' <summary>
    ''' The arrays and form are passed ByRef but are only read here; they are stored in fields so
    ''' the other members of this partial class see the same panel.
    ''' </summary>
    Friend Sub BuildRatioReport(ByRef procedureId As Integer,
                                ByRef panelObjs As Reporting2.PanelObjType(), ByRef panelForm As ZENDEZO.PanelFrm)

        PanelObjects = panelObjs
        ParentPanel = panelForm
        AutoReportModule.InitRuler(_outputState.TitleRuler)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        GlobalSettings.UpdateErrorCode = 0 'Ratios are not being adjusted

        SetRulers()
        ' The handler is installed after SetRulers, so errors raised before this line are not sent
        ' to L1.
        On Error GoTo L1
        StringTables2.LoadStringTable(procedureId, ColumnLabels)
        AutoReportModule.ResetDocumentState(_outputState)

        RatioKind = CType(CInt(PanelObjects(15).V(0)), _RatioType)
        ' Mark 0 gives Multiplier 1 and any other value gives 100, so 0.95 would scale to 95 when
        ' multiplied.
        Mark = CInt(PanelObjects(5).V(0))
        If Mark = 0 Then
            Multiplier = 1
        Else
            Multiplier = 100
        End If

        ' GetFormat takes the decimal places as its second argument, so this is set before the
        ' format calls and changed to 1 afterwards for labels.
        _decimalPlaces = 0

        'proportions Ratio_AppraisalWorkSheet
        If Mark = 0 Then
            ' The proportion format comes from index 82 when Mark is 0 and from index 158
            ' otherwise.
            _ratioFormat.RatioStats = _ratioFormat.GetFormat(PanelObjects(82).V(0), _decimalPlaces)
        Else
            _ratioFormat.RatioStats = _ratioFormat.GetFormat(PanelObjects(158).V(0), _decimalPlaces)
        End If

        'percent Ratio_AppraisalWorkSheet
        _ratioFormat.PercentStats = _ratioFormat.GetFormat(PanelObjects(156).V(0), _decimalPlaces)
        _ratioFormat.PVals = _ratioFormat.GetFormat(PanelObjects(83).V(0), _decimalPlaces)
        _ratioFormat.TestStats = _ratioFormat.GetFormat(PanelObjects(84).V(0), _decimalPlaces)
        _ratioFormat.PRB = _ratioFormat.GetFormat(PanelObjects(159).V(0), _decimalPlaces)
        _ratioFormat.PRD = _ratioFormat.GetFormat(PanelObjects(157).V(0), _decimalPlaces)
        _ratioFormat.Corr = _ratioFormat.GetFormat(PanelObjects(160).V(0), _decimalPlaces)
        _ratioFormat.Price_App = _ratioFormat.GetFormat(PanelObjects(85).V(0), _decimalPlaces)
        _ratioFormat.AlphaTitle = _ratioFormat.GetFormat(PanelObjects(86).V(0), _decimalPlaces)

        'appraisal date var
        _decimalPlaces = 1 'decimal places for output labels
        ' The date options below apply only when a date variable was chosen, that is, when the
        ' parsed index is positive.
        ValueKind.VarNo = SpecParser.ParseSingleIndex(0, PanelObjects(88).V(0))
        ValueKind.InternalType = _InternalType.Date
        If ValueKind.VarNo > 0 Then
            Gap = PanelObjects(129).V(0)
            Margin = PanelObjects(130).V(0)
            If Gap = 1 Then
                Quartile = PanelObjects(90).V(0)
                ' The panel value is treated as an OLE Automation date serial; TotalCount and
                ' Power are set only when this check passes.
                If IsDate(Date.FromOADate(Quartile)) Then 'check if this is a date
                    TotalCount = 1
                    Power = Quartile
                End If
            End If
            If Margin = 1 Then
                Range = PanelObjects(91).V(0)
                If IsDate(Date.FromOADate(Range)) Then 'check if this is a date
                    Dimension = 1
                    Mode = Range
                End If
            End If
            ' The third date option is used only when the ratio type is not Ratios, and it needs a
            ' non-zero Fraction and a date Slope; otherwise SampleId is forced to 0.
            If RatioKind <> _RatioType.Ratios Then
                SampleId = PanelObjects(131).V(0)
                If SampleId = 1 Then
                    Fraction = SpecialFunctions.ToDouble2(PanelObjects(94).V(0))
                    If Fraction <> 0 Then
                        Slope = PanelObjects(93).V(0)
                        If IsDate(Date.FromOADate(Slope)) Then 'check if this is a date
                            StandardError = Slope
                        Else
                            SampleId = 0
                        End If
                    Else
                        SampleId = 0
                    End If
                End If
            Else
                SampleId = 0
            End If
        Else
            ' With no date variable, all three date flags are cleared so none stays on from
            ' earlier values.
            TotalCount = 0
            Dimension = 0
            SampleId = 0
        End If
        Alignment = PanelObjects(127).V(0)
        Padding = PanelObjects(128).V(0)
        SecondaryTitle = Trim(PanelObjects(9).V(0))
        PrimaryTitle = Trim(PanelObjects(10).V(0))
        ' The maximum bound is set only when its flag is 1 and the text from index 10 is not
        ' empty; empty text leaves MaxRatioFlag unchanged.
        If Padding = 1 Then
            If Len(PrimaryTitle) > 0 Then
                RatioBoundary.MaxRatioFlag = 1
                RatioBoundary.MaxRatio = SpecialFunctions.ParseDouble(PrimaryTitle)
            End If
        End If

        ' This matches the maximum case, using index 9 for the minimum bound.
        If Alignment = 1 Then
            If Len(SecondaryTitle) > 0 Then
                RatioBoundary.MinRatioFlag = 1
                RatioBoundary.MinRatio = SpecialFunctions.ParseDouble(SecondaryTitle)
            End If
        End If

        Lanes = PanelObjects(7).V(0)
        Threshold = SpecialFunctions.ToDouble2(PanelObjects(8).V(0))

        ListSamples.LoadDefaultSizes(Marker, Groupcount)

        SecondValueKind.VarNo = SpecParser.ParseSingleIndex(0, PanelObjects(18).V(0))
        Prefix = Trim(PanelObjects(19).V(0))
        If SecondValueKind.VarNo > 0 Then
            ' The split fills Captions starting at 1 and returns the count, so the loop runs from
            ' 1 to Cycles and upper-cases each caption.
            Cycles = SeriesModule.NormalizeAndSplit(Prefix, Captions)
            For Level = 1 To Cycles
                Captions(Level) = UCase(Captions(Level))
            Next Level
            SecondValueKind.InternalType = _InternalType.TextOrNumeric
        End If

        ' Each ratio type needs its own variables; a missing one loads a message into Pattern and
        ' jumps to L2, which skips all report output.
        Select Case RatioKind
            'Define two arrays because median limits use string array so must be sorted

            Case _RatioType.OneAppOneSale
                ' FactorTypes is used from index 1, so ReDim(2) holds the appraisal and sales
                ' price variables.
                ReDim FactorTypes(2)
                Degrees = SpecParser.ParseSingleIndex(0, PanelObjects(2).V(0))
                If Degrees < 1 Then
                    Pattern = StringTable.ReadString(1379557)
                    GoTo L2
                End If
                Sheet = SpecParser.ParseSingleIndex(0, PanelObjects(3).V(0))
                If Sheet < 1 Then
                    Pattern = StringTable.ReadString(1379628)
                    GoTo L2
                End If

                FactorTypes(1).Var.VarNo = Degrees
                CellClassifier.SetFactorDefaults(FactorTypes(1))
                FactorTypes(2).Var.VarNo = Sheet 'sales price 
                CellClassifier.SetFactorDefaults(FactorTypes(2))
            Case _RatioType.SumAppSumSale
                ' For sum ratios, the appraisal and sales lists are parsed as multi-variable
                ' factor lists into Criteria instead of FactorTypes.
                ProcDataHelpers.InitializeFactors(PanelObjects(13).V(0), 0, 0, Criteria.AppraisalCount, Criteria.AppraisalFactors)
                If Criteria.AppraisalCount < 1 Then
                    Pattern = StringTable.ReadString(1379557)
                    GoTo L2
                End If
                ProcDataHelpers.InitializeFactors(PanelObjects(14).V(0), 0, 0, Criteria.SalesCount, Criteria.SalesFactors)
                If Criteria.SalesCount < 1 Then
                    Pattern = StringTable.ReadString(1379628)
                    GoTo L2
                End If
            Case Else
                ReDim FactorTypes(1)
                Limit = SpecParser.ParseSingleIndex(0, PanelObjects(16).V(0))
                If Limit < 1 Then
                    Pattern = StringTable.ReadString(1379701)
                    GoTo L2
                End If
                FactorTypes(1).Var.VarNo = Limit 'sales price 
                CellClassifier.SetFactorDefaults(FactorTypes(1))
        End Select

        ' Offset receives the count of group values listed at index 12. When there are none it is
        ' forced to 1, so the loop still runs once without a group header.
        SpecParser.ParseIndexList(0, PanelObjects(12).V(0), GlobalSettings.FirstRowIndex, Offset, Sizes, False, "")
        If Offset > 0 Then
            _showHeader = True
        Else
            _showHeader = False
            Offset = 1
        End If

        ' For each group after the first, Version is reset to 0 so a new title is built; a page
        ' break is added when the sheet format is anchored.
        For Code = 1 To Offset
            If Code > 1 Then
                Version = 0
                _outputState.FirstTopTitle = 1
                If GlobalSettings.CurrentSheetFormat.Anchored > 0 Then
                    GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
                    AutoReportModule.HandlePageBreak(_outputState)
                End If
            End If

            If _showHeader Then
                FactorEntryValue.Offset = 0
                ' The constant factor call sets FactorEntryValue.Offset; if it stays 0, that group
                ' is skipped entirely.
                CellClassifier.AddConstantFactor(FactorList, Sizes(Code), 0, FactorEntryValue.Offset)
            Else
                FactorEntryValue.Offset = 1
            End If

            If FactorEntryValue.Offset > 0 Then
                ' The counters are reset for each group so totals from an earlier group do not
                ' carry forward.
                IsValid = True
                Repetitions = 1
                FactorEntryValue.Total = 0
                FactorEntryValue.RowCount = 0
                FactorEntryValue.MissingCount = 0
                FactorEntryValue.SkippedCount = 0
                FactorEntryValue.Notes = ""

                LoadSettings()
                CheckData()

                ' A message from LoadSettings or CheckData is fatal only on the last group. For
                ' example, with 3 groups, an error in group 2 shows a message box and the loop
                ' goes on, while an error in group 3 goes to L2.
                If Len(Pattern) > 0 Then
                    If Code = Offset Then
                        GoTo L2
                    Else
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        MsgBox(Pattern)
                        Pattern = ""
                    End If
                ElseIf FactorEntryValue.RowCount > 0 Then
                    ' Groups with no rows after CheckData produce no output.
                    LoadInputs()
                    ComputeDeviations()
                    GlobalSettings.CurrentSheetFormat.ExtraRows = 100
                    If Version = 0 Then
                        BuildTitle()
                    End If
                    'create title this will appear in data and appraisals
                    _outputState.Ptt.Line1b = Separator
                    If SecondValueKind.VarNo > 0 Then
                        _outputState.Ptt.Line2a = StringTable.ReadString(1379764)
                        _outputState.Ptt.Line2b = ProcDataHelpers.FormatValueLabel(Marker, 0, 0, SecondValueKind.VarNo)
                        _outputState.Ptt.Line3a = StringTable.ReadString(1379793)
                        _outputState.Ptt.Line3b = Prefix
                    End If
                    BuildReport()
                End If
            End If
        Next Code

        Version = 0
        GlobalSettings.CurrentSheetFormat.ExtraRows = 100
        ' When more than one group was run, a combined title is set before the settings report.
        If Offset > 1 Then
            _outputState.Ptt.Title = StringTable.ReadString(1379824)
            _outputState.FirstTopTitle = 1
            GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
        End If

        ' The settings report is built only after every group finishes without reaching L2.
        AutoReportModule.ReadSectionList(0, Cluster, Sections, ColumnLabels)
        ParentPanel.BuildProcSettingsReport(1, _outputState)

' This is the normal exit, and L1 also resumes here, so the output view and the cursor are
' restored on both paths.
L0:
        AutoReportModule.RestoreOutputView(True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

L1:     System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowErrorMessage()
        ' Resume clears the error state before continuing at L0.
        Resume L0
' The setup and last-group failure path shows Pattern and then reaches End Sub without passing
' through L0.
L2:     System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        SeriesModule.ShowFatalMessage(Pattern)

    End Sub

End Class
End Namespace
