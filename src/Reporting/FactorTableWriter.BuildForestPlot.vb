' Builds a forest plot from the writer's stored rows and options, optionally lets the user edit it
' in a modal dialog, then passes it to the forest plot renderer. BuildForestPlot fills _forestRows
' from _rows, either as one flat list or grouped with an overall row added at the end. It copies
' those rows into XYData points and a parallel Prob array, assembles axis and legend labels in
' SPL, and appends a metafile name to PO. RunForestPlotWorker then clones the inputs, restores
' plot settings from the saved input string and calls DrawForestPlot with a new BackgroundWorker.
Namespace Reporting

    Partial Friend NotInheritable Class FactorTableWriter

        ''' <summary>
        ''' PlotType 1 rebuilds _forestRows; any other value reuses _forestRows and
        ''' _options.Rounding from an earlier call. PlotSubType chooses which Restraints entry
        ''' supplies each estimate and its bounds. PO is passed ByRef because a plot counter and a
        ''' file name are added to it.
        ''' </summary>
        Private Sub BuildForestPlot(PlotType As Integer, PlotSubType As Integer, ByRef PO As RegressionModule.WmfNameType)

            InitializeHorizontalAxis(PlotSubType)

            Dim FD As ForestPlotRenderer.ForestDataStructure
            Dim FP As ForestPlotRenderer.ForestPlotInStructure
            Dim ForestSubType As Integer

            ' Maps subtype 1 to 2, 2 to 3 and 3 to 4; any other value leaves ForestSubType at 0.
            Select Case PlotSubType
                Case 1
                    ForestSubType = 2
                Case 2
                    ForestSubType = 3
                Case 3
                    ForestSubType = 4
            End Select

            Dim Prob() As Integer
            Dim SPL As LegendStructures.SpInParmsType
            Dim EstMean() As Double

            Dim i As Integer
            Dim np As Integer
            Dim forestRowNo As Integer
            Dim Group As Integer
            Dim Row As Integer

            If PlotType = 1 Then
                If Not _isDirty Then
                    ' Flat layout: Rounding becomes Mode rows, and the first Delay rows get group
                    ' number 1 while the rest get 2. For example, with Mode 5 and Delay 3, rows 1
                    ' to 3 are group 1 and rows 4 and 5 are group 2.
                    _options.Rounding = _options.Mode
                    ReDim _forestRows(_options.Rounding)
                    ReDim _groupNames(_scatPlotMaker.NumGroups)
                    ' Only names 1 and 2 are set, matching the only two group numbers this branch
                    ' assigns.
                    _groupNames(1) = StringTable.ReadString(828391)
                    _groupNames(2) = StringTable.ReadString(622431)
                    For np = 1 To _options.Rounding
                        With _forestRows(np)
                            If np <= _options.Delay Then
                                .Number = 1
                            Else
                                .Number = 2
                            End If
                            .Label = _rows(np).Description
                            ' Buffer counts down, so with 5 rows the values are 5, 4, 3, 2, 1 and
                            ' the first row gets the highest position.
                            .Buffer = _options.Rounding - np + 1
                            .Reserve = _rows(np).Restraints(PlotSubType).Value
                            .Scale = _rows(np).Restraints(PlotSubType).Lower
                            .Payload = _rows(np).Restraints(PlotSubType).Upper
                            .BaseValue = _rows(np).BaseValue
                            .Index = 1
                        End With
                    Next np
                    _scatPlotMaker.NumRows = _options.Rounding
                Else
                    ' Rows are arranged group by group, followed by the overall row

                    _options.Rounding = _options.Delay + 1
                    ' One slot per source row plus one for the overall row; each source row
                    ' matches at most one group, so the loops fill at most Delay slots.
                    ReDim _forestRows(_options.Rounding)
                    ReDim _groupNames(_scatPlotMaker.NumGroups)
                    _groupNames(_scatPlotMaker.NumGroups) = StringTable.ReadString(1230470)

                    forestRowNo = 0
                    ' Groups form the outer loop, so rows come out ordered by group and then by
                    ' their original order. For example, Revision values 2, 1, 2 give slot 1 to
                    ' row 2, then slots 2 and 3 to rows 1 and 3.
                    For Group = 1 To _options.Decimals

                        For Row = 1 To _options.Delay

                            ' forestRowNo counts only the rows that matched a group, so the overall row
                            ' goes directly after the last one filled.
                            If _rows(Row).Revision = Group Then
                                forestRowNo = forestRowNo + 1
                                With _forestRows(forestRowNo)
                                    .Number = Group
                                    ' The group's display name is taken from Aliases and rewritten
                                    ' with the same value for every row in that group.
                                    _groupNames(.Number) = _options.Aliases(_rows(Row).Revision)
                                    .Label = _rows(Row).Description
                                    .Buffer = _options.Rounding - forestRowNo + 1
                                    .Reserve = _rows(Row).Restraints(PlotSubType).Value
                                    .Scale = _rows(Row).Restraints(PlotSubType).Lower
                                    .Payload = _rows(Row).Restraints(PlotSubType).Upper
                                    .BaseValue = _rows(Row).BaseValue
                                    ' Index is Group + 1, so grouped rows never share Index 1 with
                                    ' the overall row.
                                    .Index = Group + 1
                                End With
                            End If
                        Next Row
                    Next Group
                    forestRowNo = forestRowNo + 1
                    With _forestRows(forestRowNo)
                        .Number = _options.Decimals + 1
                        .Label = StringTable.ReadString(525888)
                        .Buffer = _options.Rounding - forestRowNo + 1
                        ' The overall statistics sit after the Delay individual rows and Decimals
                        ' further rows in _rows. For example, Delay 4 and Decimals 2 read row 7.
                        .Reserve = _rows(_options.Delay + _options.Decimals + 1).Restraints(PlotSubType).Value
                        .Scale = _rows(_options.Delay + _options.Decimals + 1).Restraints(PlotSubType).Lower
                        .Payload = _rows(_options.Delay + _options.Decimals + 1).Restraints(PlotSubType).Upper
                        .BaseValue = _rows(_options.Delay + _options.Decimals + 1).BaseValue
                        .Index = 1
                    End With

                    _scatPlotMaker.NumRows = _options.Rounding
                End If
            End If

            ' These arrays are sized Rounding + 1 and used from index 1, as the forest rows are.
            ReDim Prob(_options.Rounding)
            FP.SPL.NumRows = _options.Rounding
            FD.NumRows = _options.Rounding
            ReDim FD.RowNo(FD.NumRows)
            ReDim FD.RowInd(FD.NumRows)
            ReDim FD.RowLabIn(FD.NumRows)
            ReDim FD.RowLabOut(FD.NumRows)
            ReDim FD.Rows(FD.NumRows)
            ReDim EstMean(FD.NumRows)
            ' Each data row is numbered 1 to N and labelled with a fixed prefix followed by its
            ' number.
            For i = 1 To FD.NumRows
                FD.RowNo(i) = i
                FD.RowLabIn(i) = StringTable.ReadString(149689) & CStr(i)
                EstMean(i) = CDbl(PlotFormFactory.GenerateRandomValue(0, 1, False))
            Next i

            ReDim FP.XYData(FP.SPL.NumRows)
            ReDim FP.SPL.GroupName(_options.Decimals)
            For i = 1 To _options.Decimals
                FP.SPL.GroupName(i) = _groupNames(i)
            Next i

            ReDim FP.SPL.Grp1Name(_options.Decimals + 1)
            If FP.SPL.NumGrp2s = 1 Then
                For i = 1 To _options.Decimals
                    FP.SPL.Grp1Name(i) = StringTable.ReadString(1219656) & i.ToString()
                Next i
                FP.SPL.Grp1Name(_options.Decimals + 1) = StringTable.ReadString(181901)
            Else
                For i = 1 To _options.Decimals
                    FP.SPL.Grp1Name(i) = StringTable.ReadString(62041) & i.ToString()
                Next i
                FP.SPL.Grp1Name(_options.Decimals + 1) = StringTable.ReadString(181901)
            End If

            Select Case ForestSubType

                Case 0
                    SPL.Labels.LabelY = StringTable.ReadString(9252)
                Case 1
                    SPL.Labels.LabelY = StringTable.ReadString(1153865)
                Case 2
                    SPL.Labels.LabelY = StringTable.ReadString(247848)
                Case 4
                    SPL.Labels.LabelY = StringTable.ReadString(1216960)
                Case Else
                    SPL.Labels.LabelY = StringTable.ReadString(1216939)

            End Select

            If _options.Sections > 0 Then
                SPL.Labels.LabelX = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Sections), _options.Exponent, 0)
            Else
                SPL.Labels.LabelX = StringTable.ReadString(1219656)
            End If

            If _options.Decimals > 1 Then
                SPL.Labels.GroupLabel = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
            Else
                SPL.Labels.GroupLabel = StringTable.ReadString(1219656)
            End If

            SPL.Labels.LabelT = StringTable.ReadString(1219667) & SPL.Labels.LabelY

            ReDim FP.XYData(FP.SPL.NumRows)
            ReDim Prob(FP.SPL.NumRows)

            ' Copies every row except the last, which is handled separately below. X is fixed at
            ' 1, and Z is the distance from the estimate to the upper bound; for example, Reserve
            ' 1.2 and Payload 1.8 give Z 0.6.
            For i = 1 To _options.Rounding - 1

                With FP.XYData(i)
                    .Grp1 = _forestRows(i).Number
                    .Grp2 = 1
                    .Group = i
                    .Y = _forestRows(i).Reserve
                    .X = 1
                    .Z = _forestRows(i).Payload - _forestRows(i).Reserve
                    .YLow = _forestRows(i).Scale
                    .YHigh = _forestRows(i).Payload
                    .Text = _forestRows(i).Label
                End With
                ' CInt rounds BaseValue to the nearest integer, with halves going to the even
                ' neighbour, so Prob holds whole numbers.
                Prob(i) = CInt(_forestRows(i).BaseValue)

            Next i

            ' Handle Last Point
            With FP.XYData(_options.Rounding)
                ' The last point is placed in group Decimals + 1 with X equal to Rounding instead
                ' of 1, and it gets no Text.
                .Grp1 = _options.Decimals + 1
                .Grp2 = 1
                .Group = _options.Rounding
                .Y = _forestRows(_options.Rounding).Reserve
                .X = _options.Rounding
                .Z = _forestRows(_options.Rounding).Payload - _forestRows(_options.Rounding).Reserve
                .YLow = _forestRows(_options.Rounding).Scale
                .YHigh = _forestRows(_options.Rounding).Payload
            End With
            Prob(_options.Rounding) = CInt(_forestRows(_options.Rounding).BaseValue)

            SPL.NumGrp1s = SpecialFunctions.Add(_scatPlotMaker.NumGroups, 1)
            SPL.NumGrp2s = SpecialFunctions.Add(1, 1)

            SPL.NumGroups = SPL.NumGrp1s

            ' Both the group-name and Grp1-name lists are filled from the same _groupNames
            ' entries, 1 through SPL.NumGroups.
            ReDim SPL.GroupName(SPL.NumGroups)
            For i = 1 To SPL.NumGroups
                SPL.GroupName(i) = _groupNames(i)
            Next i

            ReDim SPL.Grp1Name(SPL.NumGroups)
            For i = 1 To SPL.NumGroups
                SPL.Grp1Name(i) = _groupNames(i)
            Next i

            ReDim SPL.Grp2Name(1)
            SPL.Grp2Name(1) = StringTable.ReadString(1219698)

            ' Always writes to metafile slot 1. NumPlots is incremented, and ReDim Preserve keeps
            ' the earlier names while adding room for the new one, which then becomes
            ' SPL.MetaFileName.
            With PO
                .IdWmf = 1
                .Wmf(.IdWmf).NumPlots = .Wmf(.IdWmf).NumPlots + 1
                ReDim Preserve .Wmf(.IdWmf).WmfName(.Wmf(.IdWmf).NumPlots)
                .Wmf(.IdWmf).WmfName(.Wmf(.IdWmf).NumPlots) = PathHelper.CombinePath(StringTable.ReadString(1219705), StringTable.ReadString(565155))
                SPL.MetaFileName = PO.Wmf(PO.IdWmf).WmfName(PO.Wmf(PO.IdWmf).NumPlots)
            End With

            ' A nonzero first value in the edit panel opens the interactive dialog; zero goes
            ' straight to rendering.
            SPL.EditInteractive = CInt(_panelObjects(_editPanelIndex).V(0))
            SPL.Formtype = ZENDEZO.Enums._FormType.ForestPlotFrm

            If SPL.EditInteractive <> 0 Then

                My.Forms.ForestPlotFrm.PlotStructure.PlotSubType = CType(ForestSubType, ZENDEZO.Enums._ForestSubType)

                Dim FPF As ZENDEZO.ForestPlotFrm = My.Forms.ForestPlotFrm

                ' The dialog receives Clone results instead of the local SPL, XYData, FD and Prob
                ' that are later passed to RunForestPlotWorker.
                FPF.PlotInput.SPL = CType(SPL.Clone(), LegendStructures.SpInParmsType)
                FPF.PlotInput.SPL.GraphicsInitType = 2
                FPF.PlotInput.InString = CStr(_panelObjects(_inStringPanelIndex).V(0))
                FPF.PlotInput.XYData = CType(FP.XYData.Clone(), ForestPlotRenderer.ForestPlotArrayType())
                My.Forms.ForestPlotFrm.ForestData = CType(FD.Clone(), ForestPlotRenderer.ForestDataStructure)
                My.Forms.ForestPlotFrm.Y2Values = CType(Prob.Clone(), Integer())

                My.Forms.ForestPlotFrm.ShowDialog()

                ' The edited input string is written back only when the dialog's _isDirty flag is
                ' False. That string then feeds the render call, so this is the path by which
                ' dialog edits reach the final plot.
                If Not My.Forms.ForestPlotFrm._isDirty Then
                    _panelObjects(_inStringPanelIndex).V(0) = FPF.PlotInput.InString
                End If
                ' ShowDialog does not dispose the form on close, so it is disposed here; a later
                ' access to My.Forms.ForestPlotFrm creates a fresh default instance.
                My.Forms.ForestPlotFrm.Dispose()

            End If

            ' Rendering runs whether or not the dialog was shown, using the panel's current input
            ' string.
            Me.RunForestPlotWorker(ForestSubType, SPL, FP.XYData, _panelObjects(_inStringPanelIndex).V(0), FD, Prob)

        End Sub

        ''' <summary>
        ''' SPL and XYData are cloned into FPIn, and the plot settings in FP are rebuilt from
        ''' InString. A new BackgroundWorker is created and handed to DrawForestPlot; this method
        ''' itself calls nothing on the worker.
        ''' </summary>
        Private Sub RunForestPlotWorker(ByRef ForestType As KMPlotFileModule.PlotKind, ByRef SPL As LegendStructures.SpInParmsType, ByRef XYData() As ForestPlotRenderer.ForestPlotArrayType, ByRef InString As String, ByRef FD As ForestPlotRenderer.ForestDataStructure, ByRef Prob() As Integer)

            Dim FP As ForestPlotRenderer.ForestPlotStructure
            Dim FPIn As ForestPlotRenderer.ForestPlotInStructure
            Dim Worker As System.ComponentModel.BackgroundWorker

            FPIn.SPL = CType(SPL.Clone(), LegendStructures.SpInParmsType)
            FPIn.XYData = CType(XYData.Clone(), ForestPlotRenderer.ForestPlotArrayType())
            FPIn.InString = InString

            ' PlotSubType is set before Deserialize reads the rest of the settings from InString.
            FP.PlotSubType = CType(ForestType, ZENDEZO.Enums._ForestSubType)
            FP.Deserialize(ZENDEZO.Enums._FormType.ForestPlotFrm, InString)

            Worker = New System.ComponentModel.BackgroundWorker()
            ForestPlotRenderer.DrawForestPlot(FPIn, FP, Worker, FD, Prob)

        End Sub

    End Class

End Namespace
