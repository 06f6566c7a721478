' Builds error-bar charts of cell means by filling the shared _boxPlotInput structure with points
' and labels, then calling RunInteractiveStep(0) for each chart. Each chart overwrites the one
' before it. BuildSingleFactorPlot2 takes each main effect in Sections2(0) and lays out that
' variable's category means from every section 0.._lastGroupIndex as a grid of category by
' section. BuildTwoFactorPlots takes each two-factor interaction in every section and builds it
' twice, the second time with the X and grouping factors swapped. Both read the error-bar mode
' from _panelObjects(25) and the edit flag from _panelObjects(24). Data and name arrays are used
' from index 1.
Namespace Reporting

    Partial Friend NotInheritable Class ErrorBarPlotBuilder

        ''' <summary>
        ''' Error bar plots of each main effect across all groups
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub BuildSingleFactorPlot2()
            Dim j, k, m1, m2 As Integer

            'No Groups So Exit
            If _lastGroupIndex = 0 Then Exit Sub

            Limit = 0
            _boxPlotInput.SPL.ProcDataInputType = 5 'Dummy
            ' The mode chooses how each point's bar is filled below: 0 leaves it empty, 1 uses the
            ' cell's SE as a symmetric delta, and 2 uses the cell's stored UCL and LCL as explicit
            ' bounds.
            _boxPlotInput.SPL.YErrorInputType = CInt(_panelObjects(25).V(0))
            Ordinal = 23
            _boxPlotInput.SPL.EditInteractive = CInt(_panelObjects(24).V(0))
            _boxPlotInput.SPL.Formtype = ZENDEZO.Enums._FormType.ErrorBarFrm2
            _boxPlotInput.SPL.NumRows = 0

            ' Only section 0 is scanned for main effects. Index j is then used to read the same
            ' variable from every other section, so all sections must list their variables in the
            ' same order.
            For j = 1 To Sections2(0).NumVars
                If Sections2(0).Var(j).VarType = LogLinearModels.GroupKind.MainEffect Then

                    'Assign Plotting Variables/Labels Based On Input Type
                    _boxPlotInput.SPL.NumGrp1s = Sections2(0).Var(j).NumCats
                    ' Sections are numbered from 0, so there is one column per section:
                    ' _lastGroupIndex = 2 gives 3.
                    _boxPlotInput.SPL.NumGrp2s = _lastGroupIndex + 1
                    ' For example, 4 categories across 3 sections give 12 groups. XYData is then
                    ' sized 0..12, and slot 0 is never filled.
                    _boxPlotInput.SPL.NumGroups = _boxPlotInput.SPL.NumGrp1s * _boxPlotInput.SPL.NumGrp2s
                    ReDim _boxPlotInput.XYData(_boxPlotInput.SPL.NumGroups)
                    _boxPlotInput.SPL.NumRows = 0
                    ' Rows are numbered section by section, so each section's categories sit
                    ' together in one consecutive block.
                    For m1 = 0 To _lastGroupIndex
                        For m2 = 1 To Sections2(m1).Var(j).NumCats
                            _boxPlotInput.SPL.NumRows += 1
                            _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows) = New LegendStructures.PlotArrayType
                            With _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows)
                                ' Group numbers cells section by section: with 4 categories,
                                ' category 2 of section 1 gets 2 + 1*4 = 6. Grp1 is the category
                                ' and Grp2 is the 1-based section.
                                .Y = Sections2(m1).Var(j).Data(m2).S.Mean : .Group = m2 + m1 * _boxPlotInput.SPL.NumGrp1s
                                .Grp1 = m2 : .Grp2 = m1 + 1
                                .F = 1
                                .ErrX.N = 0 : .ErrY.N = 0
                                Select Case _boxPlotInput.SPL.YErrorInputType
                                    Case 0 '0=None
                                    Case 1 '1=Custom
                                        .ErrY.UserDelta = Sections2(m1).Var(j).Data(m2).S.SE
                                    Case 2 '2=Auto
                                        .ErrY.UserUpperBound = Sections2(m1).Var(j).Data(m2).S.UCL
                                        .ErrY.UserLowerBound = Sections2(m1).Var(j).Data(m2).S.LCL
                                End Select
                            End With
                        Next
                    Next

                    ' Labels are only assigned when rows exist, but RunInteractiveStep below is
                    ' still called when NumRows is zero.
                    If _boxPlotInput.SPL.NumRows > 0 Then 'No Processing Since No Data

                        'Assign Labels To The Data Structure
                        ReDim _boxPlotInput.SPL.GroupName(_boxPlotInput.SPL.NumGroups),
                              _boxPlotInput.SPL.Grp1Name(_boxPlotInput.SPL.NumGrp1s),
                              _boxPlotInput.SPL.Grp2Name(_boxPlotInput.SPL.NumGrp2s)
                        For k = 1 To _boxPlotInput.SPL.NumGroups
                            ' Cell group names are just their ordinal numbers as text.
                            _boxPlotInput.SPL.GroupName(k) = CStr(k)
                        Next k
                        For m1 = 1 To _boxPlotInput.SPL.NumGrp1s
                            ' Category names come from section 0 only, so every section shares one
                            ' set of X labels.
                            _boxPlotInput.SPL.Grp1Name(m1) = Sections2(0).Var(j).Data(m1).S.Label
                        Next
                        For m2 = 1 To _boxPlotInput.SPL.NumGrp2s
                            ' m2 - 1 turns the 1-based column back into the 0-based section index
                            ' before it is formatted.
                            _boxPlotInput.SPL.Grp2Name(m2) = FormatEquation(m2 - 1, 4)
                        Next

                        _boxPlotInput.SPL.Labels.LabelX = Sections2(0).Var(j).VarNam
                        _boxPlotInput.SPL.Labels.LabelY = Options.Mdl.VLab(Options.YPos)
                        _boxPlotInput.SPL.Labels.XVar = _boxPlotInput.SPL.Labels.LabelX
                        _boxPlotInput.SPL.Labels.YVar = _boxPlotInput.SPL.Labels.LabelY
                        _boxPlotInput.SPL.Labels.LabelT = StringTable.ReadString(917751) & Options.Mdl.VLab(Options.YPos) & StringTable.ReadString(536190) & _boxPlotInput.SPL.Labels.LabelX
                        _boxPlotInput.SPL.Labels.TextLabel1 = Sections2(0).Var(j).VarNam
                        ' An extra string-table suffix is added only when section 0 has more than
                        ' one grouping variable.
                        _boxPlotInput.SPL.Labels.GroupLabel = StringTable.ReadString(931862) & If(Sections2(0).NumGroupVars > 1, StringTable.ReadString(306723), "")
                        _boxPlotInput.SPL.Labels.CaptionLabel = ""
                        ' The label texts follow the same three modes as the per-point bars, so
                        ' the legend matches the bars actually drawn.
                        Select Case _boxPlotInput.SPL.YErrorInputType
                            Case 0 '0=None
                                _boxPlotInput.SPL.Labels.TextLabel2 = ""
                            Case 1 '1=Custom
                                _boxPlotInput.SPL.Labels.YErr = StringTable.ReadString(423047)
                                _boxPlotInput.SPL.Labels.TextLabel2 = StringTable.ReadString(931719)
                            Case 2 '2=Auto
                                _boxPlotInput.SPL.Labels.YErr = Options.ConfLevelStr & StringTable.ReadString(931752) & Options.ConfLevelStr & StringTable.ReadString(837558)
                                _boxPlotInput.SPL.Labels.TextLabel2 = StringTable.ReadString(931765) & Options.ConfLevelStr & StringTable.ReadString(931782)
                        End Select
                        ' The Y variable's number from the model is passed, so the variable
                        ' details loaded are those of the plotted response.
                        _boxPlotInput.SPL.Labels.LoadVariableInfo(0, Options.Mdl.Vars(Options.YPos).Var.VarNo, 0)
                        _boxPlotInput.SPL.OutMsg = StringTable.ReadString(931827)
                    End If

                    ' Runs once for each main effect, after its data and labels are in place and
                    ' before the next effect overwrites them.
                    RunInteractiveStep(0)

                End If
            Next

        End Sub

        ''' <summary>
        ''' Error bar plots of each two-factor interaction, once with each factor on the X axis
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub BuildTwoFactorPlots()
            Dim xIdx, gIdx As Integer
            Dim pass As Integer = 0
            Dim j, m, r, k As Integer
            Dim grp1Names(), grp2Names() As String
            Dim parts() As String
            Dim numParts As Integer

            Limit = 0
            _boxPlotInput.SPL.ProcDataInputType = 5 'Dummy
            _boxPlotInput.SPL.YErrorInputType = CInt(_panelObjects(25).V(0))
            Ordinal = 23
            _boxPlotInput.SPL.EditInteractive = CInt(_panelObjects(24).V(0))
            _boxPlotInput.SPL.Formtype = ZENDEZO.Enums._FormType.ErrorBarFrm2
            _boxPlotInput.SPL.NumRows = 0

            ' Unlike the single-factor builder, there is no early exit here, so section 0 alone
            ' still yields charts.
            For j = 0 To _lastGroupIndex
                For m = 1 To Sections2(j).NumVars
                    ' pass is reset for each variable, so the Do loop below runs exactly twice for
                    ' every qualifying interaction.
                    pass = 0
                    If Sections2(j).Var(m).VarType = LogLinearModels.GroupKind.Interaction2 AndAlso Sections2(j).Var(m).NumFactors = 2 Then
                        Do
                            pass += 1
                            ' Pass 1 puts factor 1 on X and uses factor 2 for the groups; pass 2
                            ' swaps the two, giving both views of the same cells.
                            If pass = 1 Then
                                xIdx = 1
                                gIdx = 2
                            Else
                                xIdx = 2
                                gIdx = 1
                            End If

                            ' NumCats is the number of cells, which bounds the count of distinct
                            ' levels of either factor, so it serves as a safe size for both name
                            ' lists.
                            ReDim grp1Names(Sections2(j).Var(m).NumCats)
                            ReDim grp2Names(Sections2(j).Var(m).NumCats)
                            ' There is one plotted group per cell of the interaction.
                            _boxPlotInput.SPL.NumGroups = Sections2(j).Var(m).NumCats
                            ReDim _boxPlotInput.XYData(_boxPlotInput.SPL.NumGroups)
                            _boxPlotInput.SPL.NumRows = 0
                            _boxPlotInput.SPL.NumGrp1s = 0
                            _boxPlotInput.SPL.NumGrp2s = 0

                            For r = 1 To Sections2(j).Var(m).NumCats
                                _boxPlotInput.SPL.NumRows += 1
                                _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows) = New LegendStructures.PlotArrayType
                                With _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows)
                                    .Y = Sections2(j).Var(m).Data(r).S.Mean
                                    .Group = r
                                    ' Contains searches the whole array, including empty slots, so
                                    ' distinct level values are collected in order of first
                                    ' appearance. Cells (a1,b1),(a1,b2),(a2,b1),(a2,b2) on pass 1
                                    ' give grp1Names a1,a2 and grp2Names b1,b2.
                                    If Not grp1Names.Contains(CStr(Sections2(j).Var(m).Data(r).LevelValues(xIdx))) Then
                                        _boxPlotInput.SPL.NumGrp1s += 1
                                        grp1Names(_boxPlotInput.SPL.NumGrp1s) = CStr(Sections2(j).Var(m).Data(r).LevelValues(xIdx))
                                    End If
                                    If Not grp2Names.Contains(CStr(Sections2(j).Var(m).Data(r).LevelValues(gIdx))) Then
                                        _boxPlotInput.SPL.NumGrp2s += 1
                                        grp2Names(_boxPlotInput.SPL.NumGrp2s) = CStr(Sections2(j).Var(m).Data(r).LevelValues(gIdx))
                                    End If
                                    ' Grp1 and Grp2 take each cell's stored LevelIndex for the
                                    ' factor, not the position of its name in grp1Names or
                                    ' grp2Names.
                                    .Grp1 = Sections2(j).Var(m).Data(r).LevelIndex(xIdx)
                                    .Grp2 = Sections2(j).Var(m).Data(r).LevelIndex(gIdx)
                                    .F = 1
                                    .ErrX.N = 0 : .ErrY.N = 0
                                    Select Case _boxPlotInput.SPL.YErrorInputType
                                        Case 0 '0=None
                                        Case 1 '1=Custom
                                            .ErrY.UserDelta = Sections2(j).Var(m).Data(r).S.SE
                                        Case 2 '2=Auto
                                            .ErrY.UserUpperBound = Sections2(j).Var(m).Data(r).S.UCL
                                            .ErrY.UserLowerBound = Sections2(j).Var(m).Data(r).S.LCL
                                    End Select
                                End With
                            Next

                            ' As in the single-factor builder, labels are skipped when there are
                            ' no rows, yet RunInteractiveStep still runs for that pass.
                            If _boxPlotInput.SPL.NumRows > 0 Then 'No Processing Since No Data

                                'Assign Labels To The Data Structure
                                ReDim _boxPlotInput.SPL.GroupName(_boxPlotInput.SPL.NumGroups),
                                      _boxPlotInput.SPL.Grp1Name(_boxPlotInput.SPL.NumGrp1s),
                                      _boxPlotInput.SPL.Grp2Name(_boxPlotInput.SPL.NumGrp2s)
                                For k = 1 To _boxPlotInput.SPL.NumGroups
                                    ' Each group is named by its cell's own label, unlike the
                                    ' numeric names in the single-factor charts.
                                    _boxPlotInput.SPL.GroupName(k) = Sections2(j).Var(m).Data(k).S.Label
                                Next
                                For k = 1 To _boxPlotInput.SPL.NumGrp1s
                                    _boxPlotInput.SPL.Grp1Name(k) = grp1Names(k)
                                Next
                                For k = 1 To _boxPlotInput.SPL.NumGrp2s
                                    _boxPlotInput.SPL.Grp2Name(k) = grp2Names(k)
                                Next

                                ReDim parts(0)
                                ' The interaction name is split on the separator characters from
                                ' the string table. parts is read from index 1, so parts(1) and
                                ' parts(2) are the two factor names, matching xIdx and gIdx.
                                numParts = SeriesModule.SplitByAnyChar(Sections2(j).Var(m).VarNam, StringTable.ReadString(195739), parts)
                                _boxPlotInput.SPL.Labels.LabelX = parts(xIdx)
                                _boxPlotInput.SPL.Labels.LabelY = Options.Mdl.VLab(Options.YPos)
                                _boxPlotInput.SPL.Labels.GroupLabel = parts(gIdx)
                                _boxPlotInput.SPL.Labels.XVar = _boxPlotInput.SPL.Labels.LabelX
                                _boxPlotInput.SPL.Labels.YVar = _boxPlotInput.SPL.Labels.LabelY
                                ' The title adds the grouping factor after the X factor, so the
                                ' two passes produce different titles for the same interaction.
                                _boxPlotInput.SPL.Labels.LabelT = StringTable.ReadString(917751) & Options.Mdl.VLab(Options.YPos) & StringTable.ReadString(536190) & _boxPlotInput.SPL.Labels.LabelX & StringTable.ReadString(457931) & _boxPlotInput.SPL.Labels.GroupLabel
                                _boxPlotInput.SPL.Labels.TextLabel1 = Sections2(j).Var(m).VarNam
                                Select Case _boxPlotInput.SPL.YErrorInputType
                                    Case 0 '0=None
                                        _boxPlotInput.SPL.Labels.TextLabel2 = ""
                                    Case 1 '1=Custom
                                        _boxPlotInput.SPL.Labels.YErr = StringTable.ReadString(423047)
                                        _boxPlotInput.SPL.Labels.TextLabel2 = StringTable.ReadString(931719)
                                    Case 2 '2=Auto
                                        _boxPlotInput.SPL.Labels.YErr = Options.ConfLevelStr & StringTable.ReadString(931752) & Options.ConfLevelStr & StringTable.ReadString(837558)
                                        _boxPlotInput.SPL.Labels.TextLabel2 = StringTable.ReadString(931765) & Options.ConfLevelStr & StringTable.ReadString(931782)
                                End Select
                                ' When Options.NumNXVars is zero, CaptionLabel is not cleared and
                                ' keeps whatever value it last held.
                                If Options.NumNXVars > 0 Then
                                    _boxPlotInput.SPL.Labels.CaptionLabel = FormatEquation(j, 2)
                                End If
                                _boxPlotInput.SPL.Labels.LoadVariableInfo(0, Options.Mdl.Vars(Options.YPos).Var.VarNo, 0)
                                _boxPlotInput.SPL.OutMsg = StringTable.ReadString(931827)
                            End If

                            ' Runs once per pass, so every two-factor interaction produces two
                            ' charts in turn.
                            RunInteractiveStep(0)
                        Loop While pass = 1
                    End If
                Next
            Next

        End Sub

    End Class

End Namespace
