' Turns the confidence limits held in _rows into a forest plot and hands it to RunForestPlot. At
' forest level 1 it first rebuilds _sampleRecords and _factorLabels from _rows, in one of two
' layouts chosen by _isPrinting. It then copies those records into the point array, group names
' and axis labels, and adds one plot file name to M. If the panel asks for interactive editing and
' settings are not saved, ForestPlotFrm opens on copies of the data first. The method shares
' _options, _sampleRecords, _factorLabels, _scatterBuilder and _panelObjects with the rest of the
' class.
Imports ZENDEZO.Enums

Namespace Reporting

    Partial Friend NotInheritable Class ConfidenceLimitCalculator

        ''' <summary>
        ''' The caller's M gets IdWmf set to 1 and one more plot file name added to Wmf(1).
        ''' </summary>
        Private Sub BuildForestPlot(ByRef M As RegressionModule.WmfNameType)

            Dim ForestData As New ForestPlotRenderer.ForestDataStructure
            Dim Data As New ForestPlotRenderer.ForestPlotInStructure
            Dim Ind() As Integer
            Dim Values() As Double
            Dim SPInParms As New LegendStructures.SpInParmsType

            ConfigureLayout()
            ' _sampleRecords and _options.Rounding are rebuilt only at level 1. At any other level,
            ' whatever they already hold is plotted.
            If _forestLevel = 1 Then
                ' One record per row 1..Mode. Rows up to Delay go in group 1 and later rows in
                ' group 2. Buffer counts down, so with Rounding 5, row 1 gets Buffer 5 and row 5
                ' gets Buffer 1.
                If _isPrinting = False Then
                    _options.Rounding = _options.Mode
                    ReDim _sampleRecords(_options.Rounding)
                    ReDim _factorLabels(_scatterBuilder.NumGroups)
                    ' Only slots 1 and 2 are filled, so _scatterBuilder.NumGroups must be at least
                    ' 2 or these assignments throw.
                    _factorLabels(1) = StringTable.ReadString(828391)
                    _factorLabels(2) = StringTable.ReadString(622431)
                    For _columnIndex = 1 To _options.Rounding
                        With _sampleRecords(_columnIndex)
                            .Number = If(_columnIndex <= _options.Delay, 1, 2)
                            .Label = _rows(_columnIndex).Description
                            .Buffer = _options.Rounding - _columnIndex + 1
                            .Reserve = _rows(_columnIndex).Restraints(1).Value
                            .Scale = _rows(_columnIndex).Restraints(1).Lower
                            .Payload = _rows(_columnIndex).Restraints(1).Upper
                            .BaseValue = _rows(_columnIndex).BaseValue
                            .Index = 1
                        End With
                    Next

                    _scatterBuilder.NumRows = _options.Rounding
                Else
                    ' One slot for each of the Delay rows plus one final summary record, so
                    ' Rounding is Delay + 1.
                    _options.Rounding = _options.Delay + 1
                    ReDim _sampleRecords(_options.Rounding)
                    ReDim _factorLabels(_scatterBuilder.NumGroups)
                    _factorLabels(_scatterBuilder.NumGroups) = StringTable.ReadString(622431)
                    _marginLeft = 0
                    ' The outer loop over Revision values 1..Decimals orders the records by
                    ' Revision, and _marginLeft is the running write slot. With Delay 3, revisions
                    ' 2,1,2 and Decimals 2, the order is row 2, row 1, row 3, and the summary goes
                    ' in slot 4. A row whose Revision is outside 1..Decimals is not copied, so the
                    ' summary then lands before slot Rounding.
                    For _pageNumber = 1 To _options.Decimals
                        For _columnIndex = 1 To _options.Delay
                            If _rows(_columnIndex).Revision = _pageNumber Then
                                _marginLeft = _marginLeft + 1
                                With _sampleRecords(_marginLeft)
                                    .Number = _pageNumber
                                    ' The alias indexed by the row's Revision fills that group's
                                    ' factor label as soon as its first row is placed.
                                    _factorLabels(.Number) = _options.Aliases(_rows(_columnIndex).Revision)
                                    .Label = _rows(_columnIndex).Description
                                    .Buffer = _options.Rounding - _marginLeft + 1
                                    .Reserve = _rows(_columnIndex).Restraints(1).Value
                                    .Scale = _rows(_columnIndex).Restraints(1).Lower
                                    .Payload = _rows(_columnIndex).Restraints(1).Upper
                                    .BaseValue = _rows(_columnIndex).BaseValue
                                    ' Grouped records get Index 2 and up, while the summary and
                                    ' level-1 records keep Index 1.
                                    .Index = _pageNumber + 1
                                End With
                            End If
                        Next
                    Next
                    ' The summary comes from row Delay + Decimals + 1, which is past the Decimals
                    ' rows that follow the data rows. With Delay 3 and Decimals 2 this is row 6.
                    _marginLeft = _marginLeft + 1
                    With _sampleRecords(_marginLeft)
                        .Number = _options.Decimals + 1
                        .Label = StringTable.ReadString(525888)
                        .Buffer = _options.Rounding - _marginLeft + 1
                        .Reserve = _rows(_options.Delay + _options.Decimals + 1).Restraints(1).Value
                        .Scale = _rows(_options.Delay + _options.Decimals + 1).Restraints(1).Lower
                        .Payload = _rows(_options.Delay + _options.Decimals + 1).Restraints(1).Upper
                        .BaseValue = _rows(_options.Delay + _options.Decimals + 1).BaseValue
                        .Index = 1
                    End With
                    _scatterBuilder.NumRows = _options.Rounding
                End If
            End If


            ' All arrays here are used from index 1 up, and slot 0 stays at its default.
            ReDim Ind(_options.Rounding)
            Data.SPL.NumRows = _options.Rounding
            ForestData.NumRows = _options.Rounding
            ReDim ForestData.RowNo(ForestData.NumRows)
            ReDim ForestData.RowInd(ForestData.NumRows)
            ReDim ForestData.RowLabIn(ForestData.NumRows)
            ReDim ForestData.RowLabOut(ForestData.NumRows)
            ReDim ForestData.Rows(ForestData.NumRows)
            ReDim Values(ForestData.NumRows)
            For I As Integer = 1 To ForestData.NumRows
                ForestData.RowNo(I) = I
                ' Each row label is a fixed prefix plus the row number, so row 3 gets the prefix
                ' followed by "3".
                ForestData.RowLabIn(I) = StringTable.ReadString(149689) & CStr(I)
                Values(I) = CDbl(PlotFormFactory.GenerateRandomValue(0, 1, False))
            Next I

            ReDim Data.XYData(Data.SPL.NumRows)
            ' The first Decimals factor labels are copied, so _factorLabels must hold at least
            ' Decimals slots.
            ReDim Data.SPL.GroupName(_options.Decimals)
            For J As Integer = 1 To _options.Decimals
                Data.SPL.GroupName(J) = _factorLabels(J)
            Next
            ' Grp1Name has Decimals + 1 entries: numbered names for each group and a last fixed
            ' name for the summary group. The prefix depends on Data.SPL.NumGrp2s, which is read
            ' before this method sets it.
            ReDim Data.SPL.Grp1Name(_options.Decimals + 1)
            If (Data.SPL.NumGrp2s = 1) Then
                For J As Integer = 1 To _options.Decimals
                    Data.SPL.Grp1Name(J) = StringTable.ReadString(1219656) & J.ToString
                Next
                Data.SPL.Grp1Name(_options.Decimals + 1) = StringTable.ReadString(181901)
            Else
                For J As Integer = 1 To _options.Decimals
                    Data.SPL.Grp1Name(J) = StringTable.ReadString(62041) & J.ToString
                Next
                Data.SPL.Grp1Name(_options.Decimals + 1) = StringTable.ReadString(181901)
            End If

            ' This Y label also ends the title built below, after a fixed prefix.
            Select Case _forestSubType
                Case _ForestSubType.Means
                    SPInParms.Labels.LabelY = StringTable.ReadString(9252)
                Case _ForestSubType.HazardRatios
                    SPInParms.Labels.LabelY = StringTable.ReadString(1153865)
                Case _ForestSubType.PropsOR
                    SPInParms.Labels.LabelY = StringTable.ReadString(247848)
                Case _ForestSubType.PropsRD
                    SPInParms.Labels.LabelY = StringTable.ReadString(1216960)
                Case Else
                    SPInParms.Labels.LabelY = StringTable.ReadString(1216939)
            End Select

            If (_options.Sections > 0) Then
                ' The X label comes from the factor at position Sections. The group label below
                ' comes from the factor at position Periods, and only when there is more than one
                ' group.
                SPInParms.Labels.LabelX = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Sections), _options.Exponent, 0)
            Else
                SPInParms.Labels.LabelX = StringTable.ReadString(1219656)
            End If

            If (_options.Decimals > 1) Then
                SPInParms.Labels.GroupLabel = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
            Else
                SPInParms.Labels.GroupLabel = StringTable.ReadString(1219656)
            End If

            SPInParms.Labels.LabelT = StringTable.ReadString(1219667) & SPInParms.Labels.LabelY

            ReDim Data.XYData(Data.SPL.NumRows)
            ReDim Ind(Data.SPL.NumRows)
            ' Every point but the last gets X 1 and a Z equal to upper limit minus estimate. An
            ' estimate of 1.2 with upper 1.5 gives Z 0.3. Ind gets BaseValue through CInt, which
            ' rounds half to even, so 2.5 becomes 2.
            For J As Integer = 1 To _options.Rounding - 1
                Data.XYData(J).Grp1 = _sampleRecords(J).Number
                Data.XYData(J).Grp2 = 1
                Data.XYData(J).Group = J
                Data.XYData(J).Y = _sampleRecords(J).Reserve
                Data.XYData(J).X = 1
                Data.XYData(J).Z = _sampleRecords(J).Payload - _sampleRecords(J).Reserve
                Data.XYData(J).YLow = _sampleRecords(J).Scale
                Data.XYData(J).YHigh = _sampleRecords(J).Payload
                Data.XYData(J).Text = _sampleRecords(J).Label
                Ind(J) = CInt(_sampleRecords(J).BaseValue)
            Next J
            ' The last point is the summary. Its Grp1 of Decimals + 1 matches the last Grp1Name,
            ' and its X equals Rounding.
            With Data.XYData(_options.Rounding)
                .Grp1 = _options.Decimals + 1
                .Grp2 = 1
                .Group = _options.Rounding
                .Y = _sampleRecords(_options.Rounding).Reserve
                .X = _options.Rounding
                .Z = _sampleRecords(_options.Rounding).Payload - _sampleRecords(_options.Rounding).Reserve
                .YLow = _sampleRecords(_options.Rounding).Scale
                .YHigh = _sampleRecords(_options.Rounding).Payload
                Ind(_options.Rounding) = CInt(_sampleRecords(_options.Rounding).BaseValue)
            End With
            With SPInParms
                .NumGrp1s = SpecialFunctions.NumDistinct(_scatterBuilder.NumGroups, 1)
                .NumGrp2s = SpecialFunctions.NumDistinct(1, 1)
                .NumGroups = .NumGrp1s
                ' _factorLabels was sized to _scatterBuilder.NumGroups, so .NumGroups must stay
                ' within that size or the copies below throw.
                ReDim .GroupName(.NumGroups)
                ' The same factor labels fill both GroupName and Grp1Name, one entry per group
                ' counted.
                For _startRow = 1 To .NumGroups
                    .GroupName(_startRow) = _factorLabels(_startRow)
                Next
                ReDim .Grp1Name(.NumGroups)
                For _startRow = 1 To .NumGroups
                    .Grp1Name(_startRow) = _factorLabels(_startRow)
                Next
                ReDim .Grp2Name(1)
                .Grp2Name(1) = StringTable.ReadString(1219698)
                With M
                    ' IdWmf is forced to 1. ReDim Preserve keeps the earlier names while one slot
                    ' is added, and the new name joins two fixed strings, so each call adds the
                    ' same path.
                    .IdWmf = 1
                    .Wmf(.IdWmf).NumPlots += 1
                    ReDim Preserve .Wmf(.IdWmf).WmfName(.Wmf(.IdWmf).NumPlots)
                    .Wmf(.IdWmf).WmfName(.Wmf(.IdWmf).NumPlots) = PathHelper.CombinePath(StringTable.ReadString(1219705), StringTable.ReadString(565155))
                End With
                ' The file name passed on is the entry just added.
                .MetaFileName = M.Wmf(M.IdWmf).WmfName(M.Wmf(M.IdWmf).NumPlots)

                ' The panel value at _valueColumn turns the editing dialog on when nonzero.
                .EditInteractive = CInt(_panelObjects(_valueColumn).V(0))
                .Formtype = _FormType.ForestPlotFrm

                If (.EditInteractive <> 0) And (Not GlobalSettings.IsSaved) Then
                    My.Forms.ForestPlotFrm.PlotStructure.PlotSubType = _forestSubType
                    With My.Forms.ForestPlotFrm.PlotInput
                        ' The form gets cloned arrays, so its edits do not reach Data, ForestData
                        ' or Ind.
                        .SPL = CType(SPInParms.Clone, LegendStructures.SpInParmsType)
                        .SPL.GraphicsInitType = 2
                        .InString = CStr(_panelObjects(SectionIndex).V(0))
                        .XYData = CType(Data.XYData.Clone, ForestPlotRenderer.ForestPlotArrayType())
                        My.Forms.ForestPlotFrm.ForestData = CType(ForestData.Clone, ForestPlotRenderer.ForestDataStructure)
                        My.Forms.ForestPlotFrm.Y2Values = CType(Ind.Clone, Integer())
                        My.Forms.ForestPlotFrm.ShowDialog()
                        ' The edited InString is written back to the panel only when the form's
                        ' _isDirty flag is False.
                        If Not My.Forms.ForestPlotFrm._isDirty Then
                            _panelObjects(SectionIndex).V(0) = .InString
                        End If
                        ' Disposing here frees the default form instance, so the next use of
                        ' My.Forms.ForestPlotFrm starts with a fresh form.
                        My.Forms.ForestPlotFrm.Dispose()
                    End With
                End If

                ' Runs whether or not the dialog was shown, and uses the panel's V(0), which may
                ' hold the string from the dialog.
                RunForestPlot(_forestSubType, SPInParms, Data.XYData, _panelObjects(SectionIndex).V(0), ForestData, Ind)

            End With
        End Sub

    End Class

End Namespace
