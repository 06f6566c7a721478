' Builds two scatter plots for a censored regression fit and passes each to
' PlotRenderer3.ShowScatterPlotDialog. Both methods label axes by CensorRegion.distribution and by
' the predictor chosen through DefaultIndex. They fill a PlotArrayType array from the rows that
' pass a filter, transforming each response by Math.Log, Quantile or identity.
' BuildTransformedScatter plots the transformed response against the chosen predictor and appends
' points along a fitted line in group 5, while BuildStressPlot plots each transformed response
' minus its linear predictor. Both overwrite shared class-level state such as Seed, Repeat,
' RowCount, Layer, Weight and LinePlotParams on every call.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class CensorSummaryReport

    Private Sub BuildTransformedScatter(ByRef pPfType As Integer, ByRef vSvNames() As String)

        Dim SpIn As LegendStructures.SpInParmsType
        Dim pa() As LegendStructures.PlotArrayType

        ' Seed and Repeat pick the PanelObjects entries that supply display options and the
        ' interactive-edit flag; BuildStressPlot uses a different pair.
        Seed = 188
        Repeat = 189
        ' SelectedIndex is the number of fitted-line points appended after the data rows, and it
        ' also helps size pa below.
        SelectedIndex = PanelObjects(38).V(0)

        SpIn.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        SpIn.VariableLabels = VarNameMode
        SpIn.EditInteractive = PanelObjects(Repeat).V(0)
        SpIn.Overlay = 0

        ' Group 5 is reserved for the fitted-line points added after the data rows; data rows take
        ' their group from Column + 1.
        SpIn.NumGroups = 5 '* Allow for all in one group

        ReDim SpIn.GroupName(5)
        SpIn.GroupName(1) = StringTable.ReadString(879361)
        SpIn.GroupName(2) = StringTable.ReadString(868317)
        SpIn.GroupName(3) = StringTable.ReadString(879390)
        SpIn.GroupName(4) = StringTable.ReadString(879417)
        SpIn.GroupName(5) = StringTable.ReadString(567592)

        '* Y-Axis Label
        Select Case CensorRegion.distribution
            ' Cases 2, 4, 6 and 8 get the wrapper that matches the Math.Log transform applied to Y
            ' below, and case 1 the wrapper for the Quantile transform; any other distribution
            ' value leaves YVar unset.
            Case 2, 4, 6, 8
                SpIn.Labels.YVar = StringTable.ReadString(945302) + Aliases(1) + StringTable.ReadString(37224)
            Case 1
                SpIn.Labels.YVar = StringTable.ReadString(937597) + Aliases(1) + StringTable.ReadString(37224)
            Case 3, 5, 7
                SpIn.Labels.YVar = Aliases(1)
        End Select

        ' Only when the first predictor is plotted and Version is 1 does the X label reflect a
        ' transform: with StressA zero it uses the distribution wrapper, otherwise it embeds
        ' StressA and StressB around the alias.
        If DefaultIndex = 1 And Version = 1 Then
            If CensorRegion.StressA = 0 Then
                Select Case CensorRegion.distribution      'X labels
                    Case 1
                        SpIn.Labels.XVar = StringTable.ReadString(937597) & Aliases(DefaultIndex + 1) & StringTable.ReadString(37224)
                    Case 2, 4, 6, 8
                        SpIn.Labels.XVar = StringTable.ReadString(945302) & Aliases(DefaultIndex + 1) & StringTable.ReadString(37224)
                    Case 3, 5, 7
                        SpIn.Labels.XVar = Aliases(DefaultIndex + 1)
                End Select
            Else
                SpIn.Labels.XVar = Trim(CensorRegion.StressA) & StringTable.ReadString(1276837) & Aliases(DefaultIndex + 1) & StringTable.ReadString(293499) & Trim(CensorRegion.StressB) & StringTable.ReadString(37224)
            End If
            ' A transformed axis passes zero to LoadVariableInfo, while a plain axis passes the
            ' column's VarNo.
            SpIn.Labels.LoadVariableInfo(0, 0, 0)
        Else
            SpIn.Labels.XVar = Aliases(DefaultIndex + 1)
            SpIn.Labels.LoadVariableInfo(Values(DefaultIndex + 1).VarNo, 0, 0)
        End If

        SpIn.Labels.LabelX = SpIn.Labels.XVar
        SpIn.Labels.LabelY = SpIn.Labels.YVar

        ' The title is the Y label and the X label joined by a separator string, and OutMsg is
        ' that title with a prefix.
        SpIn.Labels.LabelT = SpIn.Labels.LabelY & StringTable.ReadString(566694) & SpIn.Labels.LabelX
        SpIn.Labels.TextLabel1 = ""
        SpIn.Labels.TextLabel2 = ""
        SpIn.Labels.GroupLabel = StringTable.ReadString(374982)
        SpIn.OutMsg = StringTable.ReadString(566654) & SpIn.Labels.LabelT

        With PanelObjects(Seed)
            SpIn.PlotSubType = .PlotSubType
            SpIn.ShowRadiusPct = .ShowRadiusPct
            SpIn.ShowAlpha = .ShowAlpha
            SpIn.ShowNoInt = .ShowNoInt
        End With

        ' pa must hold up to Order data rows plus SelectedIndex line points; rows are filled from
        ' index 1, so element 0 stays unused.
        SpIn.NumRows = Order + SelectedIndex
        ReDim pa(SpIn.NumRows)
        RowCount = 0
        ' The limits start at opposite extremes so the first accepted X replaces both.
        LinePlotParams.XMax = -1.7E+308
        LinePlotParams.XMin = 1.7E+308
        For Layer = 1 To Order
            ' Both conditions are evaluated, since And does not short-circuit; rows with a
            ' negative Column or a coefficient not above -1.7E+308 are skipped.
            If CensorRegions(Layer).Column >= 0 And Coefficients(Layer) > -1.7E+308 Then
                RowCount = RowCount + 1
                With pa(RowCount)
                    .Text = CStr(Layer)
                    .W = 1
                    .F = CensorRegions(Layer).Value8
                    .Group = CensorRegions(Layer).Column + 1
                    .X = Grid(DefaultIndex + 1, Layer)
                    'update XMin  and XMax
                    If .X < LinePlotParams.XMin Then LinePlotParams.XMin = .X
                    If .X > LinePlotParams.XMax Then LinePlotParams.XMax = .X
                    Select Case CensorRegion.distribution
                        Case 4, 6, 8        'lognormal
                            ' Math.Log returns -Infinity for zero and NaN for negative
                            ' coefficients, and such values pass straight into the plot.
                            .Y = Math.Log(Coefficients(Layer))        'get logs to base e
                        Case 1
                            .Y = SpecialFunctions.Quantile(Coefficients(Layer))
                        Case 2
                            .Y = Math.Log(Coefficients(Layer))        'get logs to base e
                        Case 3, 5, 7
                            .Y = Coefficients(Layer)
                    End Select
                End With
            End If
        Next Layer

        '* compute X values
        Intensity = (LinePlotParams.XMax - LinePlotParams.XMin) / (SelectedIndex - 1)
        ' Intensity divides the X range into SelectedIndex - 1 steps, and Offset starts one step
        ' below XMin so the first increment lands on XMin; for example, XMin 10, XMax 20 and
        ' SelectedIndex 6 give points at 10, 12, 14, 16, 18 and 20.
        Offset = LinePlotParams.XMin - Intensity
        ' Weight becomes the line's constant part: B(1) plus, for every other predictor, its
        ' coefficient times its average, with coefficients indexed one above column numbers.
        Weight = CensorRegion.B(1)
        For ColumnCount = 1 To Capacity
            If ColumnCount <> DefaultIndex Then
                ' Under Version 1 the first predictor's average is converted through
                ' ComputeLogRatio with the stress settings, matching the transformed X label.
                If ColumnCount = 1 And Version = 1 Then
                    Weight = Weight + CensorRegion.B(ColumnCount + 1) * CensoredLikelihood.ComputeLogRatio(CensorRegion.Ave(ColumnCount + 1), CensorRegion.StressA, CensorRegion.StressB, CensorRegion.LogFlag)    '* transform to base distribution
                Else
                    Weight = Weight + CensorRegion.B(ColumnCount + 1) * CensorRegion.Ave(ColumnCount + 1)
                End If
            End If

        Next ColumnCount

        ' Each line point has Y = Weight + B(DefaultIndex + 1) * X, so the line varies only the
        ' chosen predictor.
        For Layer = 1 To SelectedIndex
            RowCount = RowCount + 1
            With pa(RowCount)
                .Text = CStr(Layer)
                .W = 1 '* not sure what this is for
                .F = 1
                .Group = 5
                Offset = Offset + Intensity
                Rotation = Weight + CensorRegion.B(DefaultIndex + 1) * Offset
                .X = Offset
                .Y = Rotation
            End With
        Next Layer

        ' Because line points also count in RowCount, the dialog opens even if no data row passed
        ' the filter, provided SelectedIndex is at least 1.
        ChartHelpers.PollForCancel()
        If RowCount > 0 Then
            ' NumRows is cut back to the filled count so the renderer ignores any unused slots.
            SpIn.NumRows = RowCount
            Call PlotRenderer3.ShowScatterPlotDialog(SpIn, pa, pPfType, vSvNames, PanelObjects(Seed).V(0), _panelForm)
        End If

    End Sub

    ''' <summary>
    ''' Plots each row's transformed response minus its linear predictor against the chosen
    ''' predictor; it adds no line points, so four groups suffice and pa holds only Order rows.
    ''' </summary>
    Private Sub BuildStressPlot(ByRef pPfType As Integer, ByRef vSvNames() As String)

        Dim SpIn As LegendStructures.SpInParmsType
        Dim pa() As LegendStructures.PlotArrayType
        Seed = 94
        Repeat = 95

        SpIn.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        SpIn.Overlay = 0

        SpIn.NumGroups = 4 '* Allow for all in one group

        ReDim SpIn.GroupName(4)
        SpIn.GroupName(1) = StringTable.ReadString(879361)
        SpIn.GroupName(2) = StringTable.ReadString(868317)
        SpIn.GroupName(3) = StringTable.ReadString(879390)
        SpIn.GroupName(4) = StringTable.ReadString(879417)
        SpIn.Labels.GroupLabel = StringTable.ReadString(374982)

        '* no censored filter in residuals
        SpIn.Labels.TextLabel1 = ""
        SpIn.Labels.TextLabel2 = ""

        ' The Y label is a fixed string, while the X label is chosen exactly as in
        ' BuildTransformedScatter.
        SpIn.Labels.YVar = StringTable.ReadString(14010)
        If DefaultIndex = 1 And Version = 1 Then
            If CensorRegion.StressA = 0 Then
                Select Case CensorRegion.distribution      '* X labels
                    Case 1
                        SpIn.Labels.XVar = StringTable.ReadString(937597) + Aliases(DefaultIndex + 1) + StringTable.ReadString(37224)
                    Case 2, 4, 6, 8
                        SpIn.Labels.XVar = StringTable.ReadString(945302) + Aliases(DefaultIndex + 1) + StringTable.ReadString(37224)
                    Case 3, 5, 7
                        SpIn.Labels.XVar = Aliases(DefaultIndex + 1)
                End Select
            Else
                SpIn.Labels.XVar = Trim(CensorRegion.StressA) & StringTable.ReadString(1276837) & Aliases(DefaultIndex + 1) & StringTable.ReadString(293499) & Trim(CensorRegion.StressB) & StringTable.ReadString(37224)
            End If
            SpIn.Labels.LoadVariableInfo(0, 0, 0)
        Else
            SpIn.Labels.XVar = Aliases(DefaultIndex + 1)
            SpIn.Labels.LoadVariableInfo(Values(DefaultIndex + 1).VarNo, 0, 0)
        End If

        SpIn.Labels.LabelX = SpIn.Labels.XVar
        SpIn.Labels.LabelY = SpIn.Labels.YVar

        SpIn.Labels.LabelT = SpIn.Labels.LabelY & StringTable.ReadString(566694) & SpIn.Labels.LabelX
        SpIn.Labels.GroupLabel = StringTable.ReadString(374982)
        ' The output message carries only the X label, not the full title.
        SpIn.OutMsg = StringTable.ReadString(1405257) & SpIn.Labels.LabelX

        SpIn.VariableLabels = VarNameMode
        SpIn.EditInteractive = PanelObjects(Repeat).V(0)

        With PanelObjects(Seed)
            SpIn.PlotSubType = .PlotSubType
            SpIn.ShowRadiusPct = .ShowRadiusPct
            SpIn.ShowAlpha = .ShowAlpha
            SpIn.ShowNoInt = .ShowNoInt
        End With

        SpIn.NumRows = Order
        ReDim pa(SpIn.NumRows)
        RowCount = 0

        LinePlotParams.XMax = -1.7E+308
        LinePlotParams.XMin = 1.7E+308
        For Layer = 1 To Order
            If CensorRegions(Layer).Column >= 0 And Coefficients(Layer) > -1.7E+308 Then
                RowCount = RowCount + 1
                pa(RowCount).Text = CStr(Layer)
                pa(RowCount).W = 1
                pa(RowCount).F = CensorRegions(Layer).Value8
                pa(RowCount).Group = CensorRegions(Layer).Column + 1
                pa(RowCount).X = Grid(DefaultIndex + 1, Layer)
                If pa(RowCount).X < LinePlotParams.XMin Then LinePlotParams.XMin = pa(RowCount).X '* update XMin  and XMax
                If pa(RowCount).X > LinePlotParams.XMax Then LinePlotParams.XMax = pa(RowCount).X

                ' Weight is reset for each row and summed as B(c) * Grid(c, Layer) over c = 1 to
                ' Nx1; for example, B = (1, 2) with Grid values 1 and 3 gives 7, and a log
                ' response of 7.5 yields 0.5.
                Weight = 0
                For ColumnCount = 1 To CensorRegion.Nx1
                    Weight = Weight + CensorRegion.B(ColumnCount) * Grid(ColumnCount, Layer)
                Next ColumnCount

                Select Case CensorRegion.distribution                         '* Y adjusted residual
                    Case 4, 6, 8        'lognormal
                        pa(RowCount).Y = Math.Log(Coefficients(Layer)) - Weight            'get logs to base e
                    Case 1
                        pa(RowCount).Y = SpecialFunctions.Quantile(Coefficients(Layer)) - Weight
                    Case 2
                        pa(RowCount).Y = Math.Log(Coefficients(Layer)) - Weight
                    Case 3, 5, 7
                        pa(RowCount).Y = Coefficients(Layer) - Weight
                End Select
            End If
        Next Layer

        ' The dialog opens only when at least one row passed the filter.
        If RowCount > 0 Then
            SpIn.NumRows = RowCount
            Call PlotRenderer3.ShowScatterPlotDialog(SpIn, pa, pPfType, vSvNames, PanelObjects(Seed).V(0), _panelForm)
        End If

    End Sub

End Class
End Namespace
