' Builds a report comparing two groups across clusters, using settings read from the panel objects
' passed in and the rows of the current data. BuildClusterReport checks the panel settings, reads
' each visible row into _sectionItems(0), gives each kept row a group and a cluster, and adds
' weighted counts per cluster into Rulers. Two count arrays built from those tallies go to
' ClusterProportionTests.ComputeClusterComparison, and the results are written into _header
' through AutoReportModule. Working state is held in class fields shared across the partial class,
' several of which (_fontSize, _columnCount, _bottomMargin and others) are reused as plain loop
' counters and flags. A failed check jumps to L2 with its message in _title; a runtime error after
' the handler is set goes to L1 and then to the common exit at L0.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting

    Partial Friend NotInheritable Class ClusterReportBuilder

        ''' <summary>
        ''' Settings come from Pan1 by fixed index: 4 and 6 are match texts, 7 the weight variable
        ''' spec, 8 and 9 two levels that must lie strictly between 0 and 1, 13 the precision
        ''' choice, 14 the label length limit, 15 and 16 number patterns, 17 the switch for the
        ''' cluster detail tables and 18 the equivalence bound. The four factor variables are added
        ''' by CellClassifier.AddFactorVariable, which gets the whole panel array. R1 selects the
        ''' string table loaded into _names.
        ''' </summary>
        Friend Sub BuildClusterReport(ByRef R1 As Integer, ByRef Pan1 As Reporting2.PanelObjType(), ByRef F As ZENDEZO.PanelFrm)

            Dim levelValues() As Object
            ' Buffers for the late-bound Strings call in the sort step; copyBack tells the late
            ' binder it may write the argument back, one flag per argument.
            Dim lateArgs() As Object
            Dim copyBack() As Boolean
            Dim lateResult As Object

            'Save Panels
            _panelObjects = Pan1
            ' Held in fields so the later steps, the notes box updates and the settings report at
            ' the end all use the same panel array and form.
            _panelForm = F

            ' This call and the next run before On Error is set, so an exception raised by either
            ' is not routed to L1.
            Call AutoReportModule.InitRuler(_header.TitleRuler)

            Call WeibullFitting.InitializeFactorRows(0, _sectionItems)

            ' The wait cursor stays on for the whole build; each of the three exits (L0, L1, L2)
            ' sets it back to the default.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            GlobalSettings.UpdateErrorCode = 0

            ' From here on any runtime error, including a failed CInt, CDbl or CDate conversion of
            ' a panel or row value, jumps to L1, which shows the error and resumes at L0 so the
            ' output view is still restored.
            On Error GoTo L1

            Call InitializeRulers()
            ' _names is filled here and handed to AutoReportModule.ReadSectionList at the end of
            ' the build.
            Call StringTables2.LoadStringTable(R1, _names)

            ' Panel 13 picks the number of decimals passed to every AppendValues call: a value of
            ' 1 gives 0, and any other value, including 0 or 2, gives 2.
            ValuePrecision = CInt(_panelObjects(13).V(0))
            If ValuePrecision = 1 Then
                ValuePrecision = 0
            Else
                ValuePrecision = 2
            End If

            With _sectionItems(0)

                ' Note formats most numbers in the report and Tag formats the probability columns
                ' (ProbZ, PValue, PValue1); both are built with ValuePrecision, so they follow the
                ' panel 13 choice. Subject, read from the string table, formats the equivalence
                ' intervals, bounds and the detail-table ratios.
                .Note = ListSamples.BuildPatternForLevel(_panelObjects(15).V(0), ValuePrecision)
                .Tag = ListSamples.BuildPatternForLevel(_panelObjects(16).V(0), ValuePrecision)
                .Subject = StringTable.ReadString(560267)
                ' Any nonzero value turns on the two cluster detail tables at the end of the
                ' report.
                .SplineOrder = CInt(_panelObjects(17).V(0))
                ' Sign is dropped and the result is kept at least 1; it is compared with the
                ' length of a cluster label in the detail tables, so a panel value of -0.5 becomes
                ' 1 and a panel value of -12 becomes 12.
                .TailLevel = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(14).V(0)))
                If .TailLevel < 1 Then .TailLevel = 1

                ' _zoomLevel and _orientation, passed here, are the same fields later handed to
                ' FormatValueLabel, GetVarDisplayName and FormatValue.
                Call ListSamples.LoadDefaultSizes(_zoomLevel, _orientation)

                'Confidence coverage
                .XStart = CDbl(_panelObjects(8).V(0))
                ' Both ends are excluded: 0.05 passes, while 0 or 1 stops the build with a
                ' message.
                If .XStart <= 0 Or .XStart >= 1 Then
                    _title = StringTable.ReadString(1045687)
                    GoTo L2
                End If
                ' Caption shows the coverage as a percentage of 1 - XStart, so XStart 0.05 gives
                ' 95 formatted with a pattern from the string table.
                .Caption = StringTable.ReadString(50523) & Format(100 * (1 - .XStart), StringTable.ReadString(921559)) & StringTable.ReadString(29421)

                'Significance level
                .XEnd = CDbl(_panelObjects(9).V(0))
                ' Same open-interval rule as XStart; XEnd also becomes the alpha of both
                ' equivalence tests and AlphaH.
                If .XEnd <= 0 Or .XEnd >= 1 Then
                    _title = StringTable.ReadString(1045790)
                    GoTo L2
                End If
                ' Footer shows XEnd itself as a percentage, so 0.05 gives 5.
                .Footer = StringTable.ReadString(50523) & Format(100 * .XEnd, StringTable.ReadString(921559)) & StringTable.ReadString(29421)

                ' YStart is twice XEnd, and Legend shows 1 minus that as a percentage: XEnd 0.05
                ' gives YStart 0.10 and a Legend of 90, used in the headers of the equivalence
                ' tables.
                .YStart = .XEnd + .XEnd
                .Legend = StringTable.ReadString(50523) & Format(100 * (1 - .YStart), StringTable.ReadString(921559)) & StringTable.ReadString(29421)

                'Equivalence bounds
                .ClusterOne.EDiff.UpBound = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(18).V(0)))
                ' The bound is taken as an absolute value and must be below 1; 0.2 or -0.2 both
                ' give the range -0.2 to 0.2, while 1.5 stops the build.
                If .ClusterOne.EDiff.UpBound >= 1 Or .ClusterOne.EDiff.UpBound <= -1 Then
                    _title = StringTable.ReadString(1040195)
                    GoTo L2
                End If
                .ClusterOne.EDiff.LowBound = -.ClusterOne.EDiff.UpBound

                .ClusterOne.EDiff.Alpha = .XEnd
                ' Abs keeps Z non-negative whichever tail NormalQuantile returns for XEnd.
                .ClusterOne.EDiff.Z = Math.Abs(DistributionFunctions.NormalQuantile(.XEnd))

                .ClusterOne.AlphaCI = .XStart
                .ClusterOne.AlphaH = .XEnd

                ' ClusterTwo starts as a copy of ClusterOne after all its settings above are in
                ' place, so the two differ only in what is set from here on (N, PFlag, NClusters);
                ' a new setting must be placed on ClusterOne before this line to reach ClusterTwo.
                .ClusterTwo = CType(.ClusterOne.Clone(), AnalysisModels.BinClusType)

                ' Batch counts the factors added; each AddFactorVariable call must raise it by
                ' exactly one, and the check after each call stops the build otherwise. Factor 1
                ' is the cluster variable, factor 2 the grouping variable, factor 3 is compared
                ' with Prefix and factor 4 with Format; each VarNo saved (Rows4, Selected, Kind,
                ' Sequence) is later used as an index into Extras.
                .Batch = 0
                Call CellClassifier.AddFactorVariable(.Factors, 1, 0, .Batch, _panelObjects)
                .ColsKept = 1
                If .Batch <> 1 Then
                    _title = StringTable.ReadString(1045903)
                    GoTo L2
                End If
                .Rows4 = .Factors(.ColsKept).Var.VarNo

                Call CellClassifier.AddFactorVariable(.Factors, 2, 0, .Batch, _panelObjects)
                .Depth = 2
                If .Batch <> 2 Then
                    _title = StringTable.ReadString(1045976)
                    GoTo L2
                End If
                .Selected = .Factors(.Depth).Var.VarNo

                Call CellClassifier.AddFactorVariable(.Factors, 3, 0, .Batch, _panelObjects)
                .Level = 3
                If .Batch <> 3 Then
                    _title = StringTable.ReadString(1046049)
                    GoTo L2
                End If
                .Kind = .Factors(.Level).Var.VarNo

                ' The fourth call passes 5, yet the new factor is read from .Factors(4), the
                ' position the Batch check confirms.
                Call CellClassifier.AddFactorVariable(.Factors, 5, 0, .Batch, _panelObjects)
                .RowsKept = 4
                If .Batch <> 4 Then
                    _title = StringTable.ReadString(1046134)
                    GoTo L2
                End If
                .Sequence = .Factors(.RowsKept).Var.VarNo

                'Frequency variable
                .Columns = SpecParser.ParseSingleIndex(0, _panelObjects(7).V(0))

                ' A positive Columns names a weight variable and adds one value slot after the
                ' factors, so with four factors ColTotal is 5; zero or less means every row has
                ' weight 1.
                If .Columns > 0 Then
                    .ColTotal = .Batch + 1
                Else
                    .ColTotal = .Batch
                End If

                ' Slots 1 to Batch hold copies of the factor variables with InternalType set to
                ' Text; slot ColTotal, when a weight is used, is the weight variable.
                ReDim .Values(.ColTotal)
                For _fontSize = 1 To .Batch
                    .Values(_fontSize) = CType(.Factors(_fontSize).Var.Clone(), Values.ValueType)
                    .Values(_fontSize).InternalType = ZENDEZO.Enums._InternalType.Text
                Next

                ' Comment is a default label from the string table unless a weight variable
                ' exists, in which case it is that variable's label; it appears in the report
                ' header and summary.
                .Comment = StringTable.ReadString(167297)
                If .Columns > 0 Then
                    .Values(.ColTotal).VarNo = .Columns
                    .Comment = ProcDataHelpers.FormatValueLabel(_zoomLevel, 0, 0, .Columns)
                End If

                ' Format is required and must be non-empty after trimming; it is the text each
                ' row's factor 4 value is matched against to set Status.
                .Format = Trim(CStr(_panelObjects(6).V(0)))
                If Len(.Format) = 0 Then
                    _title = StringTable.ReadString(1046225)
                    GoTo L2
                End If

                ' Prefix is required in the same way and is matched against factor 3 to set Code.
                .Prefix = Trim(CStr(_panelObjects(4).V(0)))
                If Len(.Prefix) = 0 Then
                    _title = StringTable.ReadString(1046296)
                    GoTo L2
                End If

                ' Fewer than two rows stops the build; PollForCancel runs once before this check.
                .Width = ProcDataHelpers.GetNonEmptyRowCount()
                Call ChartHelpers.PollForCancel()
                If .Width < 2 Then
                    _title = StringTable.ReadString(829465)
                    GoTo L2
                End If

                Call StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1046379))

                ' Extras is indexed by variable number, so it is sized to the largest VarNo in
                ' Values: VarNo 3, 7, 5 and 2 with weight variable 9 gives Extras(0 To 9).
                _lineSpacing = 0
                For _fontSize = 1 To .ColTotal
                    If _lineSpacing < .Values(_fontSize).VarNo Then
                        _lineSpacing = .Values(_fontSize).VarNo
                    End If
                Next

                ReDim .Extras(_lineSpacing)
                ' Entries has one slot per data row, and RowTotal can never exceed the shown rows,
                ' so it always fits; index 0 stays unused.
                ReDim .Entries(.Width)
                ' _indexes and _grid start minimal and are handed to UpdateFactorsLoop for each
                ' kept row; after the loop _indexes(1) is read as the number of cluster values and
                ' _grid(1, k) as those values.
                ReDim _indexes(1)
                ReDim _grid(1, 1)

                ' StartOffset counts rows hidden by the filter, Step counts shown rows, EndOffset
                ' counts shown rows with a nonzero _rowCount, and Repeats and RowTotal count kept
                ' rows. A group slot in Labels4 counts as free while it still equals _context.
                .StartOffset = 0
                .EndOffset = 0
                .Step = 0
                .Repeats = 0
                .RowTotal = 0
                .Bins = 0
                _context = ""
                .Labels4(1) = ""
                .Labels4(2) = ""

                'Read the rows
                For _columnCount = 1 To .Width
                    ' Every row from 1 to Width is either counted as hidden here or counted as
                    ' shown in Step, so StartOffset + Step equals Width at the end.
                    If Not FilterEvaluator.CanShowRow(_columnCount, True) Then
                        .StartOffset = .StartOffset + 1
                    Else
                        .Step = .Step + 1
                        ' Cancellation is checked only on shown rows whose row number is a
                        ' multiple of 10, such as rows 10, 20 and 30.
                        If _columnCount Mod 10 = 0 Then Call ChartHelpers.PollForCancel()

                        ' LoadRowValuesOrBlank fills Extras for this row by variable number and
                        ' sets _rowCount; a nonzero _rowCount only adds to EndOffset and the row
                        ' is not used further.
                        Call ProcDataHelpers.LoadRowValuesOrBlank(_columnCount, .ColTotal, .Values, .Extras, _rowCount)

                        If _rowCount <> 0 Then
                            .EndOffset = .EndOffset + 1
                        Else
                            If .Columns > 0 Then
                                ' Rows whose weight is zero or negative are dropped here without
                                ' being counted anywhere.
                                _scaleFactor = CDbl(.Extras(.Columns))
                            Else
                                _scaleFactor = 1
                            End If

                            If _scaleFactor > 0 Then
                                _pageNumber = 0
                                ' The first two distinct grouping values seen become groups 1 and
                                ' 2, as judged by ValuesEqual for the grouping variable's data
                                ' type; with values A, B, A, C in row order, A fills slot 1, B
                                ' fills slot 2, the second A joins group 1, and C matches neither,
                                ' so _pageNumber stays 0 and that row is skipped.
                                If DuplicateChecker.ValuesEqual(.Factors(.Depth).Var.DataType, .Labels4(1), _context) Then
                                    .Labels4(1) = .Extras(.Selected)
                                    _pageNumber = 1
                                ElseIf DuplicateChecker.ValuesEqual(.Factors(.Depth).Var.DataType, .Labels4(1), .Extras(.Selected)) Then
                                    _pageNumber = 1
                                ElseIf DuplicateChecker.ValuesEqual(.Factors(.Depth).Var.DataType, .Labels4(2), _context) Then
                                    .Labels4(2) = .Extras(.Selected)
                                    _pageNumber = 2
                                ElseIf DuplicateChecker.ValuesEqual(.Factors(.Depth).Var.DataType, .Labels4(2), .Extras(.Selected)) Then
                                    _pageNumber = 2
                                End If

                                ' Only rows that joined a group are stored and passed to
                                ' UpdateFactorsLoop, so a cluster value seen only in skipped rows
                                ' never becomes a bin.
                                If _pageNumber >= 1 Then
                                    .Repeats = .Repeats + 1
                                    .RowTotal = .RowTotal + 1

                                    ' Generation holds the group (1 or 2), Elapsed the weight,
                                    ' Payload the cluster value and Retries the source row number.
                                    With _sectionItems(0).Entries(_sectionItems(0).RowTotal)
                                        .Generation = _pageNumber
                                        .Elapsed = _scaleFactor
                                        .Payload = _sectionItems(0).Extras(_sectionItems(0).Rows4)
                                        .Retries = _columnCount

                                        ' Status is 1 when factor 4 equals Format and Code is 1
                                        ' when factor 3 equals Prefix; both become table indices 1
                                        ' or 2 in the tally, leaving index 0 for totals.
                                        If DuplicateChecker.ValuesEqual(_sectionItems(0).Factors(_sectionItems(0).RowsKept).Var.DataType, _sectionItems(0).Format, _sectionItems(0).Extras(_sectionItems(0).Sequence)) Then
                                            .Status = 1
                                        Else
                                            .Status = 0
                                        End If

                                        If DuplicateChecker.ValuesEqual(_sectionItems(0).Factors(_sectionItems(0).Level).Var.DataType, _sectionItems(0).Prefix, _sectionItems(0).Extras(_sectionItems(0).Kind)) Then
                                            .Code = 1
                                        Else
                                            .Code = 0
                                        End If
                                    End With

                                    Call PatternTables.UpdateFactorsLoop(1, _sectionItems(0).Bins, _sectionItems(0).Factors, _indexes, _sectionItems(0).Extras, _grid)
                                End If
                            End If
                        End If
                    End If
                Next

                ' These labels are formatted in first-seen order and are rebuilt below if sorting
                ' swaps the two groups.
                .Categories(1) = ProcDataHelpers.FormatValue(.Labels4(1), .Factors(.Depth), _orientation, 0, "", "")
                .Categories(2) = ProcDataHelpers.FormatValue(.Labels4(2), .Factors(.Depth), _orientation, 0, "", "")

                ' No kept row stops the build; this also covers data where every weight was zero
                ' or negative.
                If .RowTotal < 1 Then
                    _title = StringTable.ReadString(1046408)
                    GoTo L2
                End If

                ' At least two distinct cluster values are needed among the kept rows.
                .Bins = _indexes(1)
                If .Bins < 2 Then
                    _title = StringTable.ReadString(1046499)
                    GoTo L2
                End If

                'Sort the clusters
                ReDim .CellObjects(.Bins)
                ' Sort keys are built per data type: Primary and Secondary values go through a
                ' Strings member named by the string table, called late-bound; Tertiary values
                ' that pass IsDateValue become OLE Automation date numbers, so dates sort by time,
                ' and the rest go through the same Strings call. Both branches rank with
                ' DataKind.Primary.
                Select Case .Factors(.ColsKept).Var.DataType
                    Case Values.DataKind.Primary, Values.DataKind.Secondary
                        ReDim _values(.Bins)
                        ReDim _pageBreaks(.Bins)
                        For _fontSize = 1 To .Bins
                            lateArgs = New Object() {_grid(1, _fontSize)}
                            copyBack = New Boolean() {True}
                            lateResult = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), lateArgs, Nothing, Nothing, copyBack)
                            ' The late binder may change the argument, and copyBack(0) says so;
                            ' the changed value is written back into _grid.
                            If copyBack(0) Then _grid(1, _fontSize) = lateArgs(0)
                            _values(_fontSize) = lateResult
                        Next
                        Call ArraySorter.RankObjectCore(1, .Bins, _values, _pageBreaks, Values.DataKind.Primary)

                    Case Values.DataKind.Tertiary
                        ReDim _values(.Bins)
                        ReDim _pageBreaks(.Bins)
                        For _fontSize = 1 To .Bins
                            If ProcDataHelpers.IsDateValue(_grid(1, _fontSize)) Then
                                _values(_fontSize) = CDate(_grid(1, _fontSize)).ToOADate()
                            Else
                                lateArgs = New Object() {_grid(1, _fontSize)}
                                copyBack = New Boolean() {True}
                                lateResult = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), lateArgs, Nothing, Nothing, copyBack)
                                If copyBack(0) Then _grid(1, _fontSize) = lateArgs(0)
                                _values(_fontSize) = lateResult
                            End If
                        Next
                        Call ArraySorter.RankObjectCore(1, .Bins, _values, _pageBreaks, Values.DataKind.Primary)
                End Select

                ' _pageBreaks is read as a list of _grid column positions in ranked order: with
                ' ranks 3, 1, 2, CellObjects becomes _grid(1, 3), _grid(1, 1), _grid(1, 2).
                For _fontSize = 1 To .Bins
                    .CellObjects(_fontSize) = _grid(1, _pageBreaks(_fontSize))
                Next

                ' SortVariableValues then sets the final order of CellObjects for the cluster
                ' variable, and the positions in this array are the cluster numbers used from here
                ' on.
                Call CellClassifier.SortVariableValues(.Factors(.ColsKept).Var.VarNo, .Bins, .CellObjects)

                'Sort the two groups
                levelValues = New Object(2) {}
                ' levelValues(0) is unused; slots 1 and 2 get the two group values and are sorted
                ' for the grouping variable.
                levelValues(1) = .Labels4(1)
                levelValues(2) = .Labels4(2)
                Call CellClassifier.SortVariableValues(.Factors(.Depth).Var.VarNo, 2, levelValues)

                ' When sorting puts the second value first, every stored row swaps Generation 1
                ' and 2 and the labels swap too, so the groups are numbered in sorted order; rows
                ' with values B, A in that order end with A as group 1.
                If Not DuplicateChecker.ValuesEqual(.Factors(.Depth).Var.DataType, levelValues(1), .Labels4(1)) Then
                    For _fontSize = 1 To _sectionItems(0).RowTotal
                        If _sectionItems(0).Entries(_fontSize).Generation = 2 Then
                            _sectionItems(0).Entries(_fontSize).Generation = 1
                        ElseIf _sectionItems(0).Entries(_fontSize).Generation = 1 Then
                            _sectionItems(0).Entries(_fontSize).Generation = 2
                        End If
                    Next
                    .Labels4(1) = levelValues(1)
                    .Labels4(2) = levelValues(2)
                    .Categories(1) = ProcDataHelpers.FormatValue(.Labels4(1), .Factors(.Depth), _orientation, 0, "", "")
                    .Categories(2) = ProcDataHelpers.FormatValue(.Labels4(2), .Factors(.Depth), _orientation, 0, "", "")
                End If

                'Assign each row to its cluster
                For _columnCount = 1 To .RowTotal
                    ' Each row gets the position of the first CellObjects entry equal to its
                    ' Payload, found by a linear scan, so the cost is RowTotal times Bins
                    ' comparisons.
                    For _fontSize = 1 To .Bins
                        If DuplicateChecker.ValuesEqual(.Factors(.ColsKept).Var.DataType, .Entries(_columnCount).Payload, .CellObjects(_fontSize)) Then
                            .Entries(_columnCount).Attempts = _fontSize
                            Exit For
                        End If
                    Next
                Next
            End With

            Call StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(919438))

            ' Rulers must be ready for index 0, which holds totals over all clusters, and for each
            ' cluster number from 1 to Bins before the tally below.
            Call WeibullFitting.InitializeCovariateRows(_sectionItems(0).Bins, _sectionItems(0).Rulers)

            'Tally the counts by cluster and in total
            For _columnCount = 1 To _sectionItems(0).RowTotal
                ' Each entry is unpacked into the group, cluster, Status + 1, Code + 1 and weight
                ' used as indices and amount below.
                With _sectionItems(0).Entries(_columnCount)
                    _bottomMargin = .Generation
                    _rulerCount = .Attempts
                    _indent = .Status + 1
                    _tabStop = .Code + 1
                    _scaleFactor = .Elapsed
                End With

                ' One row adds its weight to four cells of its cluster: the full cell, the two
                ' one-way totals and the group total. For group 2, Status 1, Code 0 and weight 3,
                ' it adds 3 to Tensor(2, 2, 1), Tensor(2, 2, 0), Tensor(2, 0, 1) and Tensor(2, 0,
                ' 0).
                With _sectionItems(0).Rulers(_rulerCount)
                    .Tensor(_bottomMargin, _indent, _tabStop) += _scaleFactor
                    .Tensor(_bottomMargin, _indent, 0) += _scaleFactor
                    .Tensor(_bottomMargin, 0, _tabStop) += _scaleFactor
                    .Tensor(_bottomMargin, 0, 0) += _scaleFactor
                    .Shape(_bottomMargin) = _bottomMargin
                    ' Extra is overwritten by each row, so it ends up holding the Payload of the
                    ' last row added to this cluster.
                    .Extra = _sectionItems(0).Entries(_columnCount).Payload
                End With

                ' The same four additions go into Rulers(0), so its cells are the sums over all
                ' clusters.
                With _sectionItems(0).Rulers(0)
                    .Tensor(_bottomMargin, _indent, _tabStop) += _scaleFactor
                    .Tensor(_bottomMargin, _indent, 0) += _scaleFactor
                    .Tensor(_bottomMargin, 0, _tabStop) += _scaleFactor
                    .Tensor(_bottomMargin, 0, 0) += _scaleFactor
                    .Shape(_bottomMargin) = _bottomMargin
                End With
            Next

            With _sectionItems(0)
                ' Stops if either group has no positive total weight, before either comparison
                ' runs.
                If .Rulers(0).Tensor(1, 0, 0) <= 0 Or .Rulers(0).Tensor(2, 0, 0) <= 0 Then
                    _title = StringTable.ReadString(1046574)
                    GoTo L2
                End If

                ' ClusterOne gets, per group and cluster, the weights of rows with Status 1
                ' (factor 4 equal to Format), split by Code: N(g, c, 1) for Code 0 and N(g, c, 2)
                ' for Code 1. N is sized fresh so its bounds match this build's Bins.
                ReDim .ClusterOne.N(2, .Bins, 2)
                For _bottomMargin = 1 To 2
                    For _rulerCount = 1 To .Bins
                        .ClusterOne.N(_bottomMargin, _rulerCount, 1) = .Rulers(_rulerCount).Tensor(_bottomMargin, 2, 1)
                        .ClusterOne.N(_bottomMargin, _rulerCount, 2) = .Rulers(_rulerCount).Tensor(_bottomMargin, 2, 2)
                    Next
                Next
                ' ClusterOne is computed with PFlag 2 and ClusterTwo with PFlag 1; each call must
                ' follow the filling of its own N.
                .ClusterOne.PFlag = 2
                .ClusterOne.NClusters = .Bins
                Call ClusterProportionTests.ComputeClusterComparison(.ClusterOne)

                ' ClusterTwo gets the same split for rows with Status 0, where factor 4 did not
                ' equal Format.
                ReDim .ClusterTwo.N(2, .Bins, 2)
                For _bottomMargin = 1 To 2
                    For _rulerCount = 1 To .Bins
                        .ClusterTwo.N(_bottomMargin, _rulerCount, 1) = .Rulers(_rulerCount).Tensor(_bottomMargin, 1, 1)
                        .ClusterTwo.N(_bottomMargin, _rulerCount, 2) = .Rulers(_rulerCount).Tensor(_bottomMargin, 1, 2)
                    Next
                Next
                .ClusterTwo.PFlag = 1
                .ClusterTwo.NClusters = .Bins
                Call ClusterProportionTests.ComputeClusterComparison(.ClusterTwo)
            End With

            'Report
            Call AutoReportModule.ResetDocumentState(_header)
            ' The document state is reset before any section is added, so everything below builds
            ' on a clean _header.
            GlobalSettings.CurrentSheetFormat.Anchored = 0

            With _sectionItems(0)
                ' The report header shows a title from the string table and Comment, which is
                ' either the default text or the weight variable's label.
                _header.Ptt.Title = StringTable.ReadString(1046589)
                _header.Ptt.Line1a = StringTable.ReadString(828225)
                _header.Ptt.Line1b = .Comment

                Call StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(831271))

                'Data summary
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(881943), 0, _header)
                ' The data summary lists the cluster variable with the shown row count, the group
                ' variable and its two values with the hidden count, factors 4 and 3 with their
                ' match texts beside EndOffset and Repeats, and the weight label with the number
                ' of clusters.
                Call AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(822346), 0, StringTable.ReadString(294819), 0, _header)

                ' _tags is re-sized before each row so no value from an earlier row carries over
                ' into an unset column.
                ReDim _tags(7)
                Call AutoReportModule.AppendValues(StringTable.ReadString(683305), 0, ProcDataHelpers.GetVarDisplayName(.Factors(.ColsKept), _zoomLevel, 0), 0, StringTable.ReadString(1046682), 0, .Step, 0, _header, "", 0)

                _tags(2) = ProcDataHelpers.GetVarDisplayName(.Factors(.Depth), _zoomLevel, 0) & StringTable.ReadString(37525) & .Categories(1) & StringTable.ReadString(193492) & .Categories(2) & StringTable.ReadString(37224)
                Call AutoReportModule.AppendValues(StringTable.ReadString(1046707), 0, _tags(2), 0, StringTable.ReadString(1046734), 0, .StartOffset, 0, _header, "", 0)

                _tags(2) = ProcDataHelpers.GetVarDisplayName(.Factors(.RowsKept), _zoomLevel, 0) & StringTable.ReadString(1046761) & .Format & StringTable.ReadString(37224)
                Call AutoReportModule.AppendValues(StringTable.ReadString(1046768), 0, _tags(2), 0, StringTable.ReadString(1046799), 0, .EndOffset, 0, _header, "", 0)

                _tags(2) = ProcDataHelpers.GetVarDisplayName(.Factors(.Level), _zoomLevel, 0) & StringTable.ReadString(1046761) & .Prefix & StringTable.ReadString(37224)
                Call AutoReportModule.AppendValues(StringTable.ReadString(1046824), 0, _tags(2), 0, StringTable.ReadString(892934), 0, .Repeats, 0, _header, "", 0)

                Call AutoReportModule.AppendValues(StringTable.ReadString(620695), 0, .Comment, 0, StringTable.ReadString(153911), 0, .Bins, 0, _header, "", 0)

                ' Each section ends with the same ApplyKeepTogetherLayout call and settings, which
                ' closes the block just built.
                Call AutoReportModule.ScaleColumnSpacing(2, 3.0F, _header)
                Call AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                'Proportions and difference, first estimate
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(897443), 0, _header)
                ' The first estimate table reports ClusterOne's values for group 1, group 2 and
                ' their difference, all formatted with Note and with headers that carry Caption.
                Call AutoReportModule.ApplyRulerJustifications(_rulers(3), _header)
                Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(85551) & .Caption, 0, StringTable.ReadString(85614) & .Caption, 0, _header)
                Call AutoReportModule.Invoke(StringTable.ReadString(294134), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, _header)

                ReDim _tags(7)
                _tags(1) = StringTable.ReadString(1042126)
                _tags(2) = .Categories(1)
                _tags(3) = ListSamples.FormatNumberValue(.ClusterOne.P(1), .Note)
                _tags(4) = ListSamples.FormatNumberValue(.ClusterOne.SDP(1), .Note)
                _tags(5) = ListSamples.FormatNumberValue(.ClusterOne.CIP(1).Lower, .Note)
                _tags(6) = ListSamples.FormatNumberValue(.ClusterOne.CIP(1).Upper, .Note)
                Call AutoReportModule.AppendValues(_tags(1), 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), ValuePrecision, _tags(6), ValuePrecision, _header, "", 0)

                ReDim _tags(7)
                _tags(1) = StringTable.ReadString(1042161)
                _tags(2) = .Categories(2)
                _tags(3) = ListSamples.FormatNumberValue(.ClusterOne.P(2), .Note)
                _tags(4) = ListSamples.FormatNumberValue(.ClusterOne.SDP(2), .Note)
                _tags(5) = ListSamples.FormatNumberValue(.ClusterOne.CIP(2).Lower, .Note)
                _tags(6) = ListSamples.FormatNumberValue(.ClusterOne.CIP(2).Upper, .Note)
                Call AutoReportModule.AppendValues(_tags(1), 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), ValuePrecision, _tags(6), ValuePrecision, _header, "", 0)

                ReDim _tags(7)
                _tags(1) = StringTable.ReadString(1042196)
                _tags(2) = ""
                _tags(3) = ListSamples.FormatNumberValue(.ClusterOne.DiffP, .Note)
                _tags(4) = ListSamples.FormatNumberValue(.ClusterOne.SDDiff, .Note)
                _tags(5) = ListSamples.FormatNumberValue(.ClusterOne.CIDiff.Lower, .Note)
                _tags(6) = ListSamples.FormatNumberValue(.ClusterOne.CIDiff.Upper, .Note)
                Call AutoReportModule.AppendValues(_tags(1), 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), ValuePrecision, _tags(6), ValuePrecision, _header, "", 0)

                ReDim _tags(7)
                ' After the ReDim only columns 1 and 3 hold values on this row, so columns 2, 4, 5
                ' and 6 print empty.
                _tags(1) = StringTable.ReadString(1046855)
                _tags(3) = ListSamples.FormatNumberValue(.ClusterOne.COV, .Note)
                Call AutoReportModule.AppendValues(_tags(1), 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), ValuePrecision, _tags(6), ValuePrecision, _header, "", 0)

                Call AutoReportModule.AddFooterText(StringTable.ReadString(1042268), 0, _header, 0)
                Call AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                'Proportions and difference, second estimate
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(897524), 0, _header)
                ' The second estimate table repeats the same layout for ClusterTwo.
                Call AutoReportModule.ApplyRulerJustifications(_rulers(3), _header)
                Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, StringTable.ReadString(85551) & .Caption, 0, StringTable.ReadString(85614) & .Caption, 0, _header)
                Call AutoReportModule.Invoke(StringTable.ReadString(294134), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, _header)

                ReDim _tags(7)
                _tags(1) = StringTable.ReadString(1042486)
                _tags(2) = .Categories(1)
                _tags(3) = ListSamples.FormatNumberValue(.ClusterTwo.P(1), .Note)
                _tags(4) = ListSamples.FormatNumberValue(.ClusterTwo.SDP(1), .Note)
                _tags(5) = ListSamples.FormatNumberValue(.ClusterTwo.CIP(1).Lower, .Note)
                _tags(6) = ListSamples.FormatNumberValue(.ClusterTwo.CIP(1).Upper, .Note)
                Call AutoReportModule.AppendValues(_tags(1), 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), ValuePrecision, _tags(6), ValuePrecision, _header, "", 0)

                ReDim _tags(7)
                _tags(1) = StringTable.ReadString(1042521)
                _tags(2) = .Categories(2)
                _tags(3) = ListSamples.FormatNumberValue(.ClusterTwo.P(2), .Note)
                _tags(4) = ListSamples.FormatNumberValue(.ClusterTwo.SDP(2), .Note)
                _tags(5) = ListSamples.FormatNumberValue(.ClusterTwo.CIP(2).Lower, .Note)
                _tags(6) = ListSamples.FormatNumberValue(.ClusterTwo.CIP(2).Upper, .Note)
                Call AutoReportModule.AppendValues(_tags(1), 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), ValuePrecision, _tags(6), ValuePrecision, _header, "", 0)

                ReDim _tags(7)
                _tags(1) = StringTable.ReadString(1042556)
                _tags(2) = ""
                _tags(3) = ListSamples.FormatNumberValue(.ClusterTwo.DiffP, .Note)
                _tags(4) = ListSamples.FormatNumberValue(.ClusterTwo.SDDiff, .Note)
                _tags(5) = ListSamples.FormatNumberValue(.ClusterTwo.CIDiff.Lower, .Note)
                _tags(6) = ListSamples.FormatNumberValue(.ClusterTwo.CIDiff.Upper, .Note)
                Call AutoReportModule.AppendValues(_tags(1), 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), ValuePrecision, _tags(6), ValuePrecision, _header, "", 0)

                ReDim _tags(7)
                _tags(1) = StringTable.ReadString(1046896)
                _tags(3) = ListSamples.FormatNumberValue(.ClusterTwo.COV, .Note)
                Call AutoReportModule.AppendValues(_tags(1), 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), ValuePrecision, _tags(6), ValuePrecision, _header, "", 0)

                Call AutoReportModule.AddFooterText(StringTable.ReadString(1046937), 0, _header, 0)
                Call AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                'Difference tests
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(897605), 0, _header)
                ' Difference tests list DiffP and Z with Note, ProbZ with Tag and Decision as it
                ' comes back, with precision 0 for the decision column.
                Call AutoReportModule.ApplyRulerJustifications(_rulers(4), _header)
                Call AutoReportModule.Invoke(StringTable.ReadString(823530), 0, "", 0, "", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1047169), 0, _header)
                Call AutoReportModule.Invoke(StringTable.ReadString(1042865), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(190554), 0, StringTable.ReadString(825938), 0, .Footer & StringTable.ReadString(1042880), 0, _header)

                ReDim _tags(7)
                _tags(1) = StringTable.ReadString(1042893)
                _tags(2) = ListSamples.FormatNumberValue(.ClusterOne.DiffP, .Note)
                _tags(3) = ListSamples.FormatNumberValue(.ClusterOne.Z, .Note)
                _tags(4) = ListSamples.FormatNumberValue(.ClusterOne.ProbZ, .Tag)
                _tags(5) = .ClusterOne.Decision
                Call AutoReportModule.AppendValues(_tags(1), 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), 0, _header, "", 0)

                ReDim _tags(7)
                _tags(1) = StringTable.ReadString(1042912)
                _tags(2) = ListSamples.FormatNumberValue(.ClusterTwo.DiffP, .Note)
                _tags(3) = ListSamples.FormatNumberValue(.ClusterTwo.Z, .Note)
                _tags(4) = ListSamples.FormatNumberValue(.ClusterTwo.ProbZ, .Tag)
                _tags(5) = .ClusterTwo.Decision
                Call AutoReportModule.AppendValues(_tags(1), 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), 0, _header, "", 0)

                Call AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                'Equivalence tests
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(897704), 0, _header)
                ' The first equivalence table shows PValue and Decision for both estimates, with
                ' intervals and the bounds -UpBound and UpBound formatted with Subject.
                Call AutoReportModule.ApplyRulerJustifications(_rulers(5), _header)
                Call AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(822485), 0, _header)
                Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, "", 0, "", 0, StringTable.ReadString(1044264), 0, _header)
                Call AutoReportModule.Invoke("", 0, "", 0, .Legend, 0, .Legend, 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(993689), 0, _header)
                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1044289), 0, StringTable.ReadString(1044289), 0, StringTable.ReadString(1044300), 0, StringTable.ReadString(1044300), 0, StringTable.ReadString(1044313) & .Footer, 0, _header)
                Call AutoReportModule.Invoke(StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(932747), 0, StringTable.ReadString(932747), 0, StringTable.ReadString(1044328), 0, _header)

                ReDim _tags(8)
                _tags(1) = StringTable.ReadString(1044365)
                _tags(2) = ListSamples.FormatNumberValue(.ClusterOne.EDiff.PValue, .Tag)
                _tags(3) = ListSamples.FormatNumberValue(.ClusterOne.EDiff.CI.Lower, .Subject)
                _tags(4) = ListSamples.FormatNumberValue(.ClusterOne.EDiff.CI.Upper, .Subject)
                _tags(5) = ListSamples.FormatNumberValue(.ClusterOne.EDiff.LowBound, .Subject)
                _tags(6) = ListSamples.FormatNumberValue(.ClusterOne.EDiff.UpBound, .Subject)
                _tags(7) = .ClusterOne.EDiff.Decision
                Call AutoReportModule.AppendValues(_tags(1), 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), ValuePrecision, _tags(6), ValuePrecision, _tags(7), ValuePrecision, _header, "", 0)

                ReDim _tags(8)
                _tags(1) = StringTable.ReadString(1044695)
                _tags(2) = ListSamples.FormatNumberValue(.ClusterTwo.EDiff.PValue, .Tag)
                _tags(3) = ListSamples.FormatNumberValue(.ClusterTwo.EDiff.CI.Lower, .Subject)
                _tags(4) = ListSamples.FormatNumberValue(.ClusterTwo.EDiff.CI.Upper, .Subject)
                _tags(5) = ListSamples.FormatNumberValue(.ClusterTwo.EDiff.LowBound, .Subject)
                _tags(6) = ListSamples.FormatNumberValue(.ClusterTwo.EDiff.UpBound, .Subject)
                _tags(7) = .ClusterTwo.EDiff.Decision
                Call AutoReportModule.AppendValues(_tags(1), 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), ValuePrecision, _tags(6), ValuePrecision, _tags(7), ValuePrecision, _header, "", 0)

                Call AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, _header, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1044396), 0, _header, 0)
                Call AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                ' The second equivalence table has the same layout but shows PValue1 and Decision1
                ' in place of PValue and Decision.
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1047194), 0, _header)
                Call AutoReportModule.ApplyRulerJustifications(_rulers(5), _header)
                Call AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(822485), 0, _header)
                Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, "", 0, "", 0, StringTable.ReadString(1044264), 0, _header)
                Call AutoReportModule.Invoke("", 0, "", 0, .Legend, 0, .Legend, 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1044876), 0, _header)
                Call AutoReportModule.Invoke("", 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1044289), 0, StringTable.ReadString(1044289), 0, StringTable.ReadString(1044300), 0, StringTable.ReadString(1044300), 0, StringTable.ReadString(1044313) & .Footer, 0, _header)
                Call AutoReportModule.Invoke(StringTable.ReadString(294134), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(848905), 0, StringTable.ReadString(932747), 0, StringTable.ReadString(932747), 0, StringTable.ReadString(1044328), 0, _header)

                ReDim _tags(8)
                _tags(1) = StringTable.ReadString(1044365)
                _tags(2) = ListSamples.FormatNumberValue(.ClusterOne.EDiff.PValue1, .Tag)
                _tags(3) = ListSamples.FormatNumberValue(.ClusterOne.EDiff.CI.Lower, .Subject)
                _tags(4) = ListSamples.FormatNumberValue(.ClusterOne.EDiff.CI.Upper, .Subject)
                _tags(5) = ListSamples.FormatNumberValue(.ClusterOne.EDiff.LowBound, .Subject)
                _tags(6) = ListSamples.FormatNumberValue(.ClusterOne.EDiff.UpBound, .Subject)
                _tags(7) = .ClusterOne.EDiff.Decision1
                Call AutoReportModule.AppendValues(_tags(1), 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), ValuePrecision, _tags(6), ValuePrecision, _tags(7), ValuePrecision, _header, "", 0)

                ReDim _tags(8)
                _tags(1) = StringTable.ReadString(1044695)
                _tags(2) = ListSamples.FormatNumberValue(.ClusterTwo.EDiff.PValue1, .Tag)
                _tags(3) = ListSamples.FormatNumberValue(.ClusterTwo.EDiff.CI.Lower, .Subject)
                _tags(4) = ListSamples.FormatNumberValue(.ClusterTwo.EDiff.CI.Upper, .Subject)
                _tags(5) = ListSamples.FormatNumberValue(.ClusterTwo.EDiff.LowBound, .Subject)
                _tags(6) = ListSamples.FormatNumberValue(.ClusterTwo.EDiff.UpBound, .Subject)
                _tags(7) = .ClusterTwo.EDiff.Decision1
                Call AutoReportModule.AppendValues(_tags(1), 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), ValuePrecision, _tags(6), ValuePrecision, _tags(7), ValuePrecision, _header, "", 0)

                Call AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, _header, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1047319), 0, _header, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1047449), 0, _header, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1045125), 0, _header, 0)
                Call AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End With

            'Cluster detail tables
            If _sectionItems(0).SplineOrder <> 0 Then

                'Counts
                _topMargin = 0
                ' _topMargin marks whether the table header has been written and _fontSize whether
                ' the blank row before the totals rows has been added; both reset before each
                ' detail table.
                _fontSize = 0
                ' One extra pass covers the totals: with Bins 3 the rulers visited are 1, 2, 3 and
                ' then 0.
                For _leftMargin = 1 To _sectionItems(0).Bins + 1
                    If _leftMargin <= _sectionItems(0).Bins Then
                        _columnCount = _leftMargin
                    Else
                        _columnCount = 0
                    End If

                    With _sectionItems(0).Rulers(_columnCount)
                        For _bottomMargin = 1 To 2
                            ' Groups with no positive total in a cluster print no row, and the
                            ' header is written only when the first printed row is reached.
                            If .Tensor(_bottomMargin, 0, 0) > 0 Then
                                If _topMargin = 0 Then
                                    Call AutoReportModule.ApplyRulerJustifications(_rulers(2), _header)
                                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(897319), 0, _header)
                                    Call AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(1036922), 0, StringTable.ReadString(1047587), 0, StringTable.ReadString(1036922), 0, StringTable.ReadString(1047587), 0, "", 0, "", 0, "", 0, "", 0, "", 0, _header)
                                    Call AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(1047598), 0, StringTable.ReadString(1047605), 0, StringTable.ReadString(1047605), 0, StringTable.ReadString(1047598), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(525888), 0, "", 0, _header)
                                    Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(147442), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(1047612), 0, StringTable.ReadString(1047621), 0, StringTable.ReadString(1047630), 0, StringTable.ReadString(1047639), 0, StringTable.ReadString(1036922), 0, StringTable.ReadString(1047587), 0, StringTable.ReadString(1047598), 0, StringTable.ReadString(1047605), 0, StringTable.ReadString(525888), 0, _header)
                                    _topMargin = -1
                                End If

                                ' The blank row is added once, just before the first totals row.
                                If _columnCount = 0 And _fontSize = 0 Then
                                    Call AutoReportModule.AppendRow(_header)
                                    _fontSize = 1
                                End If

                                ReDim _tags(11)
                                ' Cluster rows are labelled with their value from CellObjects; the
                                ' totals rows get a fixed text from the string table.
                                If _columnCount = _leftMargin Then
                                    _tags(1) = _sectionItems(0).CellObjects(_columnCount)
                                Else
                                    _tags(1) = StringTable.ReadString(525888)
                                End If
                                _tags(2) = _sectionItems(0).Categories(_bottomMargin)
                                ' Columns hold the four cells in the order (Status 1, Code 1),
                                ' (Status 1, Code 0), (Status 0, Code 0), (Status 0, Code 1), then
                                ' the two Status totals, the two Code totals and the group total.
                                _tags(3) = .Tensor(_bottomMargin, 2, 2)
                                _tags(4) = .Tensor(_bottomMargin, 2, 1)
                                _tags(5) = .Tensor(_bottomMargin, 1, 1)
                                _tags(6) = .Tensor(_bottomMargin, 1, 2)
                                _tags(7) = .Tensor(_bottomMargin, 2, 0)
                                _tags(8) = .Tensor(_bottomMargin, 1, 0)
                                _tags(9) = .Tensor(_bottomMargin, 0, 2)
                                _tags(10) = .Tensor(_bottomMargin, 0, 1)
                                _tags(11) = .Tensor(_bottomMargin, 0, 0)

                                ' A label longer than TailLevel is written in a cell of its own,
                                ' followed by the data row with an empty first column; with
                                ' TailLevel 8, a 17-character label takes this path.
                                If Len(_tags(1)) <= _sectionItems(0).TailLevel Then
                                    Call AutoReportModule.AppendValues(_tags(1), 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), ValuePrecision, _tags(6), ValuePrecision, _tags(7), ValuePrecision, _tags(8), ValuePrecision, _tags(9), ValuePrecision, _tags(10), ValuePrecision, _tags(11), ValuePrecision, _header, "", 0)
                                Else
                                    Call AutoReportModule.WriteCell(_tags(1), 0, _header, 2, False, False, "", StringTable.ReadString(50523), 0)
                                    Call AutoReportModule.AppendValues("", 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), ValuePrecision, _tags(6), ValuePrecision, _tags(7), ValuePrecision, _tags(8), ValuePrecision, _tags(9), ValuePrecision, _tags(10), ValuePrecision, _tags(11), ValuePrecision, _header, "", 0)
                                End If
                            End If
                        Next
                    End With
                Next

                Call AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

                'Proportions
                _topMargin = 0
                ' The proportions table walks the rulers and groups in the same order and with the
                ' same flags as the counts table.
                _fontSize = 0
                For _leftMargin = 1 To _sectionItems(0).Bins + 1
                    If _leftMargin <= _sectionItems(0).Bins Then
                        _columnCount = _leftMargin
                    Else
                        _columnCount = 0
                    End If

                    With _sectionItems(0).Rulers(_columnCount)
                        For _bottomMargin = 1 To 2
                            If .Tensor(_bottomMargin, 0, 0) > 0 Then
                                If _topMargin = 0 Then
                                    Call AutoReportModule.ApplyRulerJustifications(_rulers(2), _header)
                                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(897376), 0, _header)
                                    Call AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(1047648), 0, "", 0, StringTable.ReadString(1047659), 0, "", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1047670), 0, _header)
                                    Call AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(1036922), 0, StringTable.ReadString(1047587), 0, StringTable.ReadString(1036922), 0, StringTable.ReadString(1047587), 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(147442), 0, _header)
                                    Call AutoReportModule.InvokeWithArguments("", 0, "", 0, StringTable.ReadString(1047598), 0, StringTable.ReadString(1047605), 0, StringTable.ReadString(1047605), 0, StringTable.ReadString(1047598), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(306647), 0, _header)
                                    Call AutoReportModule.InvokeWithArguments(StringTable.ReadString(147442), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(1047681), 0, StringTable.ReadString(1047692), 0, StringTable.ReadString(1047703), 0, StringTable.ReadString(1047714), 0, StringTable.ReadString(1036922), 0, StringTable.ReadString(1047587), 0, StringTable.ReadString(1047598), 0, StringTable.ReadString(1047605), 0, StringTable.ReadString(525888), 0, _header)
                                    _topMargin = -1
                                End If

                                If _columnCount = 0 And _fontSize = 0 Then
                                    Call AutoReportModule.AppendRow(_header)
                                    _fontSize = 1
                                End If

                                ReDim _tags(11)
                                If _columnCount = _leftMargin Then
                                    _tags(1) = _sectionItems(0).CellObjects(_columnCount)
                                Else
                                    _tags(1) = StringTable.ReadString(525888)
                                End If
                                _tags(2) = _sectionItems(0).Categories(_bottomMargin)
                                ' Each cell is passed with its Status total as the denominator,
                                ' each one-way total with the group total, all formatted with
                                ' Subject; for counts 3 and 1 under a Status total of 4, the first
                                ' two columns get 3 over 4 and 1 over 4.
                                _tags(3) = ClusterProportionTests.FormatRatio(.Tensor(_bottomMargin, 2, 2), .Tensor(_bottomMargin, 2, 0), _sectionItems(0).Subject)
                                _tags(4) = ClusterProportionTests.FormatRatio(.Tensor(_bottomMargin, 2, 1), .Tensor(_bottomMargin, 2, 0), _sectionItems(0).Subject)
                                _tags(5) = ClusterProportionTests.FormatRatio(.Tensor(_bottomMargin, 1, 1), .Tensor(_bottomMargin, 1, 0), _sectionItems(0).Subject)
                                _tags(6) = ClusterProportionTests.FormatRatio(.Tensor(_bottomMargin, 1, 2), .Tensor(_bottomMargin, 1, 0), _sectionItems(0).Subject)
                                _tags(7) = ClusterProportionTests.FormatRatio(.Tensor(_bottomMargin, 2, 0), .Tensor(_bottomMargin, 0, 0), _sectionItems(0).Subject)
                                _tags(8) = ClusterProportionTests.FormatRatio(.Tensor(_bottomMargin, 1, 0), .Tensor(_bottomMargin, 0, 0), _sectionItems(0).Subject)
                                _tags(9) = ClusterProportionTests.FormatRatio(.Tensor(_bottomMargin, 0, 2), .Tensor(_bottomMargin, 0, 0), _sectionItems(0).Subject)
                                _tags(10) = ClusterProportionTests.FormatRatio(.Tensor(_bottomMargin, 0, 1), .Tensor(_bottomMargin, 0, 0), _sectionItems(0).Subject)
                                ' The group total is set against the weight of both groups over
                                ' all clusters, taken from Rulers(0).
                                _tags(11) = ClusterProportionTests.FormatRatio(.Tensor(_bottomMargin, 0, 0), _sectionItems(0).Rulers(0).Tensor(1, 0, 0) + _sectionItems(0).Rulers(0).Tensor(2, 0, 0), _sectionItems(0).Subject)

                                If Len(_tags(1)) <= _sectionItems(0).TailLevel Then
                                    Call AutoReportModule.AppendValues(_tags(1), 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), ValuePrecision, _tags(6), ValuePrecision, _tags(7), ValuePrecision, _tags(8), ValuePrecision, _tags(9), ValuePrecision, _tags(10), ValuePrecision, _tags(11), ValuePrecision, _header, "", 0)
                                Else
                                    Call AutoReportModule.WriteCell(_tags(1), 0, _header, 2, False, False, "", StringTable.ReadString(50523), 0)
                                    Call AutoReportModule.AppendValues("", 0, _tags(2), 0, _tags(3), ValuePrecision, _tags(4), ValuePrecision, _tags(5), ValuePrecision, _tags(6), ValuePrecision, _tags(7), ValuePrecision, _tags(8), ValuePrecision, _tags(9), ValuePrecision, _tags(10), ValuePrecision, _tags(11), ValuePrecision, _header, "", 0)
                                End If
                            End If
                        Next
                    End With
                Next

                Call AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If

            ' The section list is read with the string table names loaded at the start, then the
            ' form appends its settings report to the same _header.
            Call AutoReportModule.ReadSectionList(0, _rightMargin, _sections, _names)
            Call _panelForm.BuildProcSettingsReport(1, _header)

L0:
            ' Normal completion and the error path both end here, so the output view is restored
            ' and the cursor reset before leaving.
            Call AutoReportModule.RestoreOutputView(True)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub

L1:
            ' A runtime error resets the cursor, shows the error message and resumes at L0.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Call SeriesModule.ShowErrorMessage()
            Resume L0

L2:
            ' Failed checks end here with their message from _title; unlike L0, this path leaves
            ' without calling RestoreOutputView.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Call SeriesModule.ShowFatalMessage(_title)
        End Sub

    End Class

End Namespace
