' Computes and lays out a two-by-two comparison of proportions. ComputeProportions copies four
' observed counts into _options and may adjust them by CalcAtLeast. It then checks the counts, the
' confidence level and the overlap, setting _crossTab.FormError and ErrorFlag to 1 and exiting at
' the first failed check. BuildReportTable lays out a three-column report with count and
' proportion lines. BuildVariantTable lays out a two-column grid whose title and filling routine
' depend on a stage number from 0 to 3. Both builders read shared state held in _options,
' _crossTab and _panelObjects.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class Props2corr2014

    Private Sub ComputeProportions()

        '----------------------------------------------------
        'prepare stuff
        _options.N11 = _options.Inputs.ObsLine1
        _options.N12 = _options.Inputs.ObsLine2
        _options.N21 = _options.Inputs.ObsLine3
        _options.N22 = _options.Inputs.ObsLine4

        ' Method 1 replaces only zero cells with CalcAtLeast, method 2 adds it to every cell, and
        ' any other value leaves the raw counts. With counts 0, 5, 3, 2 and CalcAtLeast 0.5,
        ' method 1 gives 0.5, 5, 3, 2 and method 2 gives 0.5, 5.5, 3.5, 2.5.
        Select Case _options.SelectedMethod
            Case 1
                If _options.N11 = 0 Then _options.N11 = _options.CalcAtLeast
                If _options.N21 = 0 Then _options.N21 = _options.CalcAtLeast
                If _options.N12 = 0 Then _options.N12 = _options.CalcAtLeast
                If _options.N22 = 0 Then _options.N22 = _options.CalcAtLeast
            Case 2
                _options.N11 = _options.N11 + _options.CalcAtLeast
                _options.N21 = _options.N21 + _options.CalcAtLeast
                _options.N12 = _options.N12 + _options.CalcAtLeast
                _options.N22 = _options.N22 + _options.CalcAtLeast
        End Select

        ' The summary gets the adjusted counts before any check runs, so it holds them even when a
        ' check below fails.
        _options.Summary.N11 = _options.N11
        _options.Summary.N21 = _options.N21
        _options.Summary.N12 = _options.N12
        _options.Summary.N22 = _options.N22

        ' A negative cell can come from the raw input or, under method 2, from a negative
        ' CalcAtLeast.
        If _options.N11 < 0 Or _options.N12 < 0 Or _options.N21 < 0 Or _options.N22 < 0 Then
            _crossTab.FormError = StringTable.ReadString(869924)
            _crossTab.ErrorFlag = 1  'terminate the procedure
            Exit Sub
        End If

        ' Each pair N11+N21 and N12+N22 must total at least 1. Cells of 0.5 and 0.3 sum to 0.8 and
        ' fail.
        If _options.N11 + _options.N21 < 1 Or _options.N12 + _options.N22 < 1 Then
            _crossTab.FormError = StringTable.ReadString(1294503)
            _crossTab.ErrorFlag = 1  'terminate the procedure
            Exit Sub
        End If

        ' The first value of panel object 5 is read as a percentage, so 95 gives an Alpha of 1 -
        ' 0.95 = 0.05.
        _options.Summary.Alpha = 1 - SpecialFunctions.ToDouble2(_panelObjects(5).V(0)) / 100
        Dim Active As Double = _options.Status.Active
        _options.EffectiveOverlap = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))

        ' Alpha and overlap must both lie strictly between 0 and 1. A confidence entry of 100
        ' gives Alpha 0 and fails.
        If _options.Summary.Alpha <= 0 Or _options.Summary.Alpha >= 1 Or _options.EffectiveOverlap <= 0 Or _options.EffectiveOverlap >= 1 Then
            _crossTab.FormError = StringTable.ReadString(1036579)
            _crossTab.ErrorFlag = 1  'terminate the procedure
            Exit Sub
        End If
        'make pre rid string
        _options.PreRIDString = Format(100 * _options.EffectiveOverlap) + StringTable.ReadString(29421)
        ' The prefix above scales the overlap to a percentage, so 0.25 gives 25 followed by a
        ' fixed label. This line formats the raw fraction with a format read from the string
        ' table.
        _options.OverlapText = ListSamples.FormatNumberValue(_options.EffectiveOverlap, StringTable.ReadString(181898))
    End Sub


    Private Sub BuildReportTable()
        Dim Source As MatrixPrintHelpers.MatrixSource

        '----------------------------------------------------
        'Procedure Report
        Source.SetBoldFlags(True, True)
        Source.SectionTitle2 = StringTable.ReadString(732717)
        Source.SectionTreeTitle = _crossTab.SectionAddLong
        Source.HeaderStyle = _crossTab.BreakParams(1).ValueLabels
        Source.Justify = _crossTab.ColumnJustifyType
        Source.WidthMode = _crossTab.ColumnWidthType
        Source.CustomWidthSpec = _crossTab.CustomColumnWidthString
        Source.HeaderFlag = 1
        Source.DoubleSpaced = False
        Source.ShowTotal = False
        Source.HeadingText = _options.TableTitle
        Source.RowHeading = _options.PairsTitle
        ' One grid sized to match the three header rows and three column headers set below. Its
        ' cells are filled by WriteCellStrings.
        Source.Resize(1, 3, 3)

        Source.HeaderRow(1) = _options.Group1Title
        Source.HeaderRow(2) = _options.Group2Title
        Source.HeaderRow(3) = StringTable.ReadString(525888)

        ' AnAlpha2 comes first and AnAlpha1 second, the same order BuildVariantTable uses.
        Source.ColumnHeaders(1) = _options.AnAlpha2 + StringTable.ReadString(941105)
        Source.ColumnHeaders(2) = _options.AnAlpha1 + StringTable.ReadString(941105)
        Source.ColumnHeaders(3) = StringTable.ReadString(953032)

        WriteCellStrings(Source.CellGrids(1).Cells)

        Source.BottomInfo1Count = 5
        Source.BottomInfo1Items = New String(Source.BottomInfo1Count) {}
        Source.BottomInfo1Items(1) = StringTable.ReadString(1301636)
        Source.BottomInfo1Items(2) = StringTable.ReadString(295317)
        ' Each count line joins its count, the shared TotalCount and the proportion formatted with
        ' ProportionFormat, for example a count of 12 out of 40.
        Source.BottomInfo1Items(3) = StringTable.ReadString(1301671) & _options.Count1.ToString & StringTable.ReadString(244237) & _options.TotalCount.ToString & StringTable.ReadString(1160129) & ListSamples.FormatNumberValue(_options.Proportion1, _options.ProportionFormat)
        Source.BottomInfo1Items(4) = StringTable.ReadString(1301684) & _options.Count2.ToString & StringTable.ReadString(244237) & _options.TotalCount.ToString & StringTable.ReadString(1160129) & ListSamples.FormatNumberValue(_options.Proportion2, _options.ProportionFormat)
        Source.BottomInfo1Items(5) = StringTable.ReadString(295317)

        ' The footer quotes CalcAtLeast. Its ending differs between method 1 and method 2,
        ' matching the two adjustments in ComputeProportions.
        If _options.SelectedMethod > 0 Then
            Source.FooterCount = 1
            Source.Footers = New String(Source.FooterCount) {}

            Select Case _options.SelectedMethod
                Case 1
                    Source.Footers(Source.FooterCount) = StringTable.ReadString(1294774) + ListSamples.Quote(CStr(_options.CalcAtLeast), False) + StringTable.ReadString(1294843)
                Case 2
                    Source.Footers(Source.FooterCount) = StringTable.ReadString(1294774) + ListSamples.Quote(CStr(_options.CalcAtLeast), False) + StringTable.ReadString(1294892)
            End Select
        End If

        ' Print settings are applied here only when the first value of panel object 207 is true,
        ' while BuildVariantTable always applies them.
        If _panelObjects(207).V(0) Then
            MatrixPrintHelpers.FillPrintSettings(Source, _header)
        End If
    End Sub


    ''' <summary>
    ''' LStage chooses both the section title and the routine that fills the grid. A value outside 0
    ''' to 3 leaves the title unset and the grid unfilled.
    ''' </summary>
    Private Sub BuildVariantTable(ByVal LStage As Integer)
        Dim Source As MatrixPrintHelpers.MatrixSource

        '----------------------------------------------------
        'prepare stuff
        Source.SetBoldFlags(True, True)

        Select Case LStage
            Case 0
                Source.SectionTitle2 = StringTable.ReadString(677583)
            Case 1
                Source.SectionTitle2 = StringTable.ReadString(677608)
            Case 2
                Source.SectionTitle2 = StringTable.ReadString(677651)
            Case 3
                Source.SectionTitle2 = StringTable.ReadString(677991)
        End Select

        '----------------------------------------------------
        'parameter estimate tablulation
        Source.SectionTreeTitle = _crossTab.SectionAddLong
        Source.HeaderStyle = _crossTab.BreakParams(1).ValueLabels
        Source.Justify = _crossTab.ColumnJustifyType
        Source.WidthMode = _crossTab.ColumnWidthType
        Source.CustomWidthSpec = _crossTab.CustomColumnWidthString
        ' The header flag follows _crossTab.SplitColumnHeadings here, where BuildReportTable fixes
        ' it at 1.
        Source.HeaderFlag = _crossTab.SplitColumnHeadings
        Source.DoubleSpaced = False
        Source.HeadingText = _options.TableTitle
        Source.RowHeading = _options.PairsTitle
        ' One grid with two columns, headed by AnAlpha2 and AnAlpha1.
        Source.Resize(1, 2, 2)

        Source.HeaderRow(1) = _options.Group1Title
        Source.HeaderRow(2) = _options.Group2Title

        Source.ColumnHeaders(1) = _options.AnAlpha2
        Source.ColumnHeaders(2) = _options.AnAlpha1

        ' Every stage passes the grid's cells together with its corner, row and column values,
        ' plus True, to its filling routine.
        With Source.CellGrids(1)
            Select Case LStage
                Case 0
                    SyncCellValues(.Cells, .CornerValue, .RowValues, .ColumnValues, True)
                Case 1
                    ComputeProportions(.Cells, .CornerValue, .RowValues, .ColumnValues, True)
                Case 2
                    FillThirdTable(.Cells, .CornerValue, .RowValues, .ColumnValues, True)
                Case 3
                    FillFirstTable(.Cells, .CornerValue, .RowValues, .ColumnValues, True)
            End Select
        End With

        ' Same footer logic as BuildReportTable, but it writes to index 1 directly rather than
        ' through FooterCount.
        If _options.SelectedMethod > 0 Then
            Source.FooterCount = 1
            Source.Footers = New String(Source.FooterCount) {}

            Select Case _options.SelectedMethod
                Case 1
                    Source.Footers(1) = StringTable.ReadString(1294774) + ListSamples.Quote(CStr(_options.CalcAtLeast), False) + StringTable.ReadString(1294843)
                Case 2
                    Source.Footers(1) = StringTable.ReadString(1294774) + ListSamples.Quote(CStr(_options.CalcAtLeast), False) + StringTable.ReadString(1294892)
            End Select
        End If

        ' Print settings are applied for every stage, with no panel check.
        MatrixPrintHelpers.FillPrintSettings(Source, _header)
    End Sub

End Class
End Namespace
