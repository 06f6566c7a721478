' Builds the inputs for a forest plot from the analysis and its per-study cells, then either opens
' them in an editing dialog or passes them straight to RunForestPlot. On the first build, _cells
' become _sectionRows in one of two ways. Either every row up to Mode is split into two fixed
' groups, or the studies are sorted by group and one pooled row is appended. Those rows then fill
' the XYData array, the integer Inx array of base values, and the label and group-name parameters.
' A metafile name is appended to WmfInfo, which is passed ByRef so the caller sees the new plot
' count.
Namespace Reporting
Partial Friend NotInheritable Class FactorReportBuilder

    ''' <summary>
    ''' Needs _analysis, _cells and _scatPlotMaker filled in beforehand. When _forestCount is not 1,
    ''' the _sectionRows, _groupLabels and TotalRows left from an earlier build are reused as they
    ''' are.
    ''' </summary>
    Private Sub BuildForestPlot(ByRef WmfInfo As RegressionModule.WmfNameType)
        ApplyLayout()

        Dim ForestData As ForestPlotRenderer.ForestDataStructure
        Dim ForestPlotIn As ForestPlotRenderer.ForestPlotInStructure
        Dim F As Integer
        Dim L As Integer
        Dim K1 As Integer
        Dim N As Integer
        Dim SpInParms As LegendStructures.SpInParmsType
        Dim XY() As Double
        Dim Inx() As Integer
        Dim IN2 As Integer

        If _forestCount = 1 Then
            ' When not dirty, every row up to Mode is copied in order. Rows up to Delay go in
            ' group 1 and the rest go in group 2.
            If _isDirty = False Then
                _analysis.TotalRows = _analysis.Mode
                'Setup UserData
                ReDim _sectionRows(_analysis.TotalRows)
                ReDim _groupLabels(_scatPlotMaker.NumGroups)
                _groupLabels(1) = StringTable.ReadString(828391)
                _groupLabels(2) = StringTable.ReadString(622431)
                'Setup the Data
                For _bottomMargin = 1 To _analysis.TotalRows
                    If _bottomMargin <= _analysis.Delay Then
                        _sectionRows(_bottomMargin).Number = 1
                    Else
                        _sectionRows(_bottomMargin).Number = 2
                    End If
                    _sectionRows(_bottomMargin).Label = _cells(_bottomMargin).Description
                    ' Buffer counts down from the top. With TotalRows 5, row 1 gets 5 and row 5
                    ' gets 1.
                    _sectionRows(_bottomMargin).Buffer = _analysis.TotalRows - _bottomMargin + 1
                    ' Only the first restraint is read. It supplies the point estimate (Reserve)
                    ' and its lower (Scale) and upper (Payload) bounds.
                    _sectionRows(_bottomMargin).Reserve = _cells(_bottomMargin).Restraints(1).Value
                    _sectionRows(_bottomMargin).Scale = _cells(_bottomMargin).Restraints(1).Lower
                    _sectionRows(_bottomMargin).Payload = _cells(_bottomMargin).Restraints(1).Upper
                    _sectionRows(_bottomMargin).BaseValue = _cells(_bottomMargin).BaseValue
                    _sectionRows(_bottomMargin).Index = 1
                Next _bottomMargin
                _scatPlotMaker.NumRows = _analysis.TotalRows
            Else
                ' One row per study up to Delay, plus one pooled row at the end.
                _analysis.TotalRows = _analysis.Delay + 1
                'Setup UserData
                ReDim _sectionRows(_analysis.TotalRows)
                ReDim _groupLabels(_scatPlotMaker.NumGroups)
                ' Only the last label is set here. Labels 1..Decimals are filled inside the loop
                ' from Aliases, which rewrites the same entry for every study in a group.
                _groupLabels(_scatPlotMaker.NumGroups) = StringTable.ReadString(622431)
                'Setup the Data
                _headerHeight = 0
                ' Going group by group, then study by study, sorts the rows by group and keeps the
                ' study order within each group. _headerHeight is the next free row. Only studies
                ' whose Revision matches a group number are placed.
                For _rowIndex = 1 To _analysis.Decimals
                    For _bottomMargin = 1 To _analysis.Delay
                        If _cells(_bottomMargin).Revision = _rowIndex Then
                            _headerHeight = _headerHeight + 1
                            _sectionRows(_headerHeight).Number = _rowIndex
                            _groupLabels(_sectionRows(_headerHeight).Number) = _analysis.Aliases(_cells(_bottomMargin).Revision)
                            _sectionRows(_headerHeight).Label = _cells(_bottomMargin).Description
                            _sectionRows(_headerHeight).Buffer = _analysis.TotalRows - _headerHeight + 1
                            _sectionRows(_headerHeight).Reserve = _cells(_bottomMargin).Restraints(1).Value
                            _sectionRows(_headerHeight).Scale = _cells(_bottomMargin).Restraints(1).Lower
                            _sectionRows(_headerHeight).Payload = _cells(_bottomMargin).Restraints(1).Upper
                            _sectionRows(_headerHeight).BaseValue = _cells(_bottomMargin).BaseValue
                            ' Group indexes start at 2, so the pooled row's Index of 1 never
                            ' matches a group.
                            _sectionRows(_headerHeight).Index = _rowIndex + 1
                        End If
                    Next _bottomMargin
                Next _rowIndex
                _headerHeight = _headerHeight + 1
                _sectionRows(_headerHeight).Number = _analysis.Decimals + 1
                _sectionRows(_headerHeight).Label = StringTable.ReadString(525888)
                _sectionRows(_headerHeight).Buffer = _analysis.TotalRows - _headerHeight + 1
                ' The pooled values come from cell Delay + Decimals + 1. For example, with Delay 6
                ' and Decimals 2 this is cell 9, and cells 7 and 8 are not read here.
                _sectionRows(_headerHeight).Reserve = _cells(_analysis.Delay + _analysis.Decimals + 1).Restraints(1).Value
                _sectionRows(_headerHeight).Scale = _cells(_analysis.Delay + _analysis.Decimals + 1).Restraints(1).Lower
                _sectionRows(_headerHeight).Payload = _cells(_analysis.Delay + _analysis.Decimals + 1).Restraints(1).Upper
                _sectionRows(_headerHeight).BaseValue = _cells(_analysis.Delay + _analysis.Decimals + 1).BaseValue
                _sectionRows(_headerHeight).Index = 1
                _scatPlotMaker.NumRows = _analysis.TotalRows
            End If

        End If

        ' VB arrays start at 0, so ReDim(n) gives n + 1 slots. Slot 0 is left unused and rows live
        ' at 1..n throughout.
        ReDim Inx(_analysis.TotalRows)
        ForestPlotIn.SPL.NumRows = _analysis.TotalRows
        ForestData.NumRows = _analysis.TotalRows
        ReDim ForestData.RowNo(ForestData.NumRows)
        ReDim ForestData.RowInd(ForestData.NumRows)
        ReDim ForestData.RowLabIn(ForestData.NumRows)
        ReDim ForestData.RowLabOut(ForestData.NumRows)
        ReDim ForestData.Rows(ForestData.NumRows)
        ReDim XY(ForestData.NumRows)
        For F = 1 To ForestData.NumRows
            ForestData.RowNo(F) = F
            ' The inner label is a fixed prefix followed by the row number, e.g. prefix plus "3"
            ' for row 3.
            ForestData.RowLabIn(F) = StringTable.ReadString(149689) & F
            XY(F) = CDbl(PlotFormFactory.GenerateRandomValue(0, 1, False))
        Next F
        ReDim ForestPlotIn.XYData(ForestPlotIn.SPL.NumRows)
        ReDim ForestPlotIn.SPL.GroupName(_analysis.Decimals)
        For K1 = 1 To _analysis.Decimals
            ForestPlotIn.SPL.GroupName(K1) = _groupLabels(K1)
        Next K1
        ReDim ForestPlotIn.SPL.Grp1Name(_analysis.Decimals + 1)
        ' Both branches name groups 1..Decimals with a prefix plus the group number, and give the
        ' extra pooled slot the same fixed label. Only the prefix differs between them.
        If ForestPlotIn.SPL.NumGrp2s = 1 Then
            For L = 1 To _analysis.Decimals
                ForestPlotIn.SPL.Grp1Name(L) = StringTable.ReadString(1219656) + L.ToString
            Next L
            ForestPlotIn.SPL.Grp1Name(_analysis.Decimals + 1) = StringTable.ReadString(181901)
        Else
            For N = 1 To _analysis.Decimals
                ForestPlotIn.SPL.Grp1Name(N) = StringTable.ReadString(62041) + N.ToString
            Next N
            ForestPlotIn.SPL.Grp1Name(_analysis.Decimals + 1) = StringTable.ReadString(181901)
        End If
        'SPL.Y Label
        Select Case _forestSubType
            ' The sub-type chosen for the report sets the Y-axis label, and any other sub-type
            ' falls back to a default string.
            Case ZENDEZO.Enums._ForestSubType.Means
                SpInParms.Labels.LabelY = StringTable.ReadString(1226359)
            Case ZENDEZO.Enums._ForestSubType.HazardRatios
                SpInParms.Labels.LabelY = StringTable.ReadString(1153865)
            Case ZENDEZO.Enums._ForestSubType.PropsOR
                SpInParms.Labels.LabelY = StringTable.ReadString(247848)
            Case ZENDEZO.Enums._ForestSubType.PropsRD
                SpInParms.Labels.LabelY = StringTable.ReadString(1216960)
            Case Else
                SpInParms.Labels.LabelY = StringTable.ReadString(1216939)
        End Select
        ' Sections and Periods index into Factors to name the X axis and the grouping variable.
        ' With no section, or with at most one group, a fixed string is used instead.
        If _analysis.Sections > 0 Then
            SpInParms.Labels.LabelX = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(_analysis.Sections), _analysis.Exponent, 0)
        Else
            SpInParms.Labels.LabelX = StringTable.ReadString(1219656)
        End If
        If _analysis.Decimals > 1 Then
            SpInParms.Labels.GroupLabel = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(_analysis.Periods), _analysis.Exponent, 0)
        Else
            SpInParms.Labels.GroupLabel = StringTable.ReadString(1219656)
        End If
        ' The title is a fixed prefix joined to the Y label, so it follows the sub-type.
        SpInParms.Labels.LabelT = StringTable.ReadString(1219667) + SpInParms.Labels.LabelY
        ' ReDim without Preserve clears XYData and Inx again before they are filled below.
        ReDim ForestPlotIn.XYData(ForestPlotIn.SPL.NumRows)
        ReDim Inx(ForestPlotIn.SPL.NumRows)
        ' Stops one short of TotalRows because the last row is written separately below with its
        ' own group and X position.
        For IN2 = 1 To _analysis.TotalRows - 1
            ForestPlotIn.XYData(IN2).Grp1 = _sectionRows(IN2).Number
            ForestPlotIn.XYData(IN2).Grp2 = 1
            ForestPlotIn.XYData(IN2).Group = IN2
            ForestPlotIn.XYData(IN2).Y = _sectionRows(IN2).Reserve
            ForestPlotIn.XYData(IN2).X = 1
            ' Z holds the distance from the estimate to the upper bound. For example, an estimate
            ' of 1.2 with upper 1.8 gives Z = 0.6.
            ForestPlotIn.XYData(IN2).Z = _sectionRows(IN2).Payload - _sectionRows(IN2).Reserve
            ForestPlotIn.XYData(IN2).YLow = _sectionRows(IN2).Scale
            ForestPlotIn.XYData(IN2).YHigh = _sectionRows(IN2).Payload
            ForestPlotIn.XYData(IN2).Text = _sectionRows(IN2).Label
            ' CInt rounds to the nearest integer with ties going to even, so 2.5 becomes 2. It
            ' throws OverflowException outside the Integer range.
            Inx(IN2) = CInt(_sectionRows(IN2).BaseValue)
        Next IN2
        ' The pooled row gets group Decimals + 1 and X = TotalRows, and no Text is set for it.
        ForestPlotIn.XYData(_analysis.TotalRows).Grp1 = _analysis.Decimals + 1
        ForestPlotIn.XYData(_analysis.TotalRows).Grp2 = 1
        ForestPlotIn.XYData(_analysis.TotalRows).Group = _analysis.TotalRows
        ForestPlotIn.XYData(_analysis.TotalRows).Y = _sectionRows(_analysis.TotalRows).Reserve
        ForestPlotIn.XYData(_analysis.TotalRows).X = _analysis.TotalRows
        ForestPlotIn.XYData(_analysis.TotalRows).Z = _sectionRows(_analysis.TotalRows).Payload - _sectionRows(_analysis.TotalRows).Reserve
        ForestPlotIn.XYData(_analysis.TotalRows).YLow = _sectionRows(_analysis.TotalRows).Scale
        ForestPlotIn.XYData(_analysis.TotalRows).YHigh = _sectionRows(_analysis.TotalRows).Payload
        Inx(_analysis.TotalRows) = CInt(_sectionRows(_analysis.TotalRows).BaseValue)

        ' The group count for the plot parameters is derived from _scatPlotMaker.NumGroups.
        ' GroupName and Grp1Name are then filled with the same _groupLabels entries.
        SpInParms.NumGrp1s = SpecialFunctions.Add(_scatPlotMaker.NumGroups, 1)
        SpInParms.NumGrp2s = SpecialFunctions.Add(1, 1)
        SpInParms.NumGroups = SpInParms.NumGrp1s
        ReDim SpInParms.GroupName(SpInParms.NumGroups)
        For _pageCount = 1 To SpInParms.NumGroups
            SpInParms.GroupName(_pageCount) = _groupLabels(_pageCount)
        Next _pageCount
        ReDim SpInParms.Grp1Name(SpInParms.NumGroups)
        For _pageCount = 1 To SpInParms.NumGroups
            SpInParms.Grp1Name(_pageCount) = _groupLabels(_pageCount)
        Next _pageCount
        ReDim SpInParms.Grp2Name(1)
        SpInParms.Grp2Name(1) = StringTable.ReadString(1219698)

        ' Only metafile slot 1 is used. ReDim Preserve grows its name list by one while keeping
        ' earlier names, so with NumPlots going from 2 to 3 the new name lands at index 3.
        WmfInfo.IdWmf = 1
        WmfInfo.Wmf(WmfInfo.IdWmf).NumPlots = WmfInfo.Wmf(WmfInfo.IdWmf).NumPlots + 1
        ReDim Preserve WmfInfo.Wmf(WmfInfo.IdWmf).WmfName(WmfInfo.Wmf(WmfInfo.IdWmf).NumPlots)
        WmfInfo.Wmf(WmfInfo.IdWmf).WmfName(WmfInfo.Wmf(WmfInfo.IdWmf).NumPlots) = PathHelper.CombinePath(StringTable.ReadString(1219705), StringTable.ReadString(565155))
        SpInParms.MetaFileName = WmfInfo.Wmf(WmfInfo.IdWmf).WmfName(WmfInfo.Wmf(WmfInfo.IdWmf).NumPlots)
        ' A nonzero value in the _leftMargin panel object turns on the interactive dialog. The
        ' dialog is still skipped whenever GlobalSettings.IsSaved is True.
        SpInParms.EditInteractive = _panelObjects(_leftMargin).V(0)
        SpInParms.Formtype = ZENDEZO.Enums._FormType.ForestPlotFrm
        If SpInParms.EditInteractive <> 0 And GlobalSettings.IsSaved = False Then
            AppHost.Forms.GetForestPlotForm().PlotStructure.PlotSubType = _forestSubType
            With AppHost.Forms.GetForestPlotForm()
                .PlotInput.SPL = SpInParms.Clone
                .PlotInput.SPL.GraphicsInitType = 2
                .PlotInput.InString = _panelObjects(_columnIndex).V(0)
                ' Array.Clone gives the form its own array, so edits in the dialog do not replace
                ' the local XYData that is passed on below.
                .PlotInput.XYData = CType(ForestPlotIn.XYData.Clone, ForestPlotRenderer.ForestPlotArrayType())
                AppHost.Forms.GetForestPlotForm().ForestData = CType(ForestData.Clone, ForestPlotRenderer.ForestDataStructure)
                AppHost.Forms.GetForestPlotForm().Y2Values = CType(Inx.Clone, Integer())
                AppHost.Forms.GetForestPlotForm().ShowDialog()
                ' The edited string is copied back only when the form's _isDirty is False.
                ' Otherwise the panel keeps its earlier string.
                If AppHost.Forms.GetForestPlotForm()._isDirty = False Then
                    _panelObjects(_columnIndex).V(0) = .PlotInput.InString
                End If

                AppHost.Forms.GetForestPlotForm().Dispose()
            End With
        End If
        ' RunForestPlot gets the local arrays rather than the form's copies, together with the
        ' panel string as possibly updated by the dialog.
        Me.RunForestPlot(_forestSubType, SpInParms, ForestPlotIn.XYData, _panelObjects(_columnIndex).V(0), ForestData, Inx)

    End Sub

End Class
End Namespace
