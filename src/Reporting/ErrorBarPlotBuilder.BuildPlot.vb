' Writes a variance-test summary into the report and builds residual scatter plots for a
' regression. FillReport appends a note and a title, writes the header rows, then one row each for
' EqualVariance, VarianceA, VarianceB and VarianceC, and only then applies justification and
' layout. BuildPlot fills a plot-parameter structure from the panel objects and Options, runs
' ComputeObservationStats on every used row into the shared ResultA, and collects one point per
' row. ClassifyStatistic turns a value and a statistic into formatted outputs and a category,
' treating -1.7E+308 as a missing statistic.
Namespace Reporting
    Partial Friend NotInheritable Class ErrorBarPlotBuilder

        Private Sub FillReport()
            StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(931475))
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(931532), 0, Context)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(826242), 0, Context)
            AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(301959), 0, "", 0, StringTable.ReadString(917938), 0, Context)
            ' The assumptions header embeds Options.AlphaAssumptionsStr between two fixed strings.
            AutoReportModule.Invoke(StringTable.ReadString(397575), 0, StringTable.ReadString(294134), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(917988) & Options.AlphaAssumptionsStr & StringTable.ReadString(923872), 0, Context)

            ' Each test row holds a label, the F ratio with Fmt(12), its probability with Fmt(8),
            ' and a verdict picked by Choose on Faccept: 1 gives an empty cell, and 2 or 3 pick
            ' one of two strings. Any other value makes Choose return Nothing.
            AutoReportModule.AppendValues(StringTable.ReadString(917995), 0,
                ListSamples.FormatNumberValue(CDbl(EqualVariance.FRatio), Options.Fmt(12)), _lineCounter,
                ListSamples.FormatNumberValue(CDbl(EqualVariance.FProb), Options.Fmt(8)), _lineCounter,
                Choose(EqualVariance.Faccept, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0,
                Context, "", 0)

            ' This row and the next two use the same four-column shape as the row above, for a
            ' different variance result.
            AutoReportModule.AppendValues(StringTable.ReadString(918058), 0,
                ListSamples.FormatNumberValue(CDbl(VarianceA.FRatio), Options.Fmt(12)), _lineCounter,
                ListSamples.FormatNumberValue(CDbl(VarianceA.FProb), Options.Fmt(8)), _lineCounter,
                Choose(VarianceA.Faccept, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0,
                Context, "", 0)

            AutoReportModule.AppendValues(StringTable.ReadString(918101), 0,
                ListSamples.FormatNumberValue(CDbl(VarianceB.FRatio), Options.Fmt(12)), _lineCounter,
                ListSamples.FormatNumberValue(CDbl(VarianceB.FProb), Options.Fmt(8)), _lineCounter,
                Choose(VarianceB.Faccept, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0,
                Context, "", 0)

            AutoReportModule.AppendValues(StringTable.ReadString(918160), 0,
                ListSamples.FormatNumberValue(CDbl(VarianceC.FRatio), Options.Fmt(12)), _lineCounter,
                ListSamples.FormatNumberValue(CDbl(VarianceC.FProb), Options.Fmt(8)), _lineCounter,
                Choose(VarianceC.Faccept, "", StringTable.ReadString(202328), StringTable.ReadString(202321)), 0,
                Context, "", 0)

            ' Justification is set after all rows exist, so it covers every row written above.
            AutoReportModule.SetColumnJustifications(New Integer() {2, 3}, MatrixPrintHelpers.Defaults.Center, Context)
            ' Layout is applied last, once the table is complete.
            AutoReportModule.ApplyKeepTogetherLayout(Context, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        ''' <summary>
        ''' Both formatted outputs start as DBNull, so an input with VarType 0 (Empty) or 1 (Null)
        ''' leaves its output as DBNull. category is always assigned, while threshold is only read.
        ''' </summary>
        Private Sub ClassifyStatistic(ByRef value As Object, ByRef statistic As Object, ByRef formattedValue As Object, ByRef formattedStatistic As Object, ByRef threshold As Double, ByRef category As Integer, valueFormat As String, statisticFormat As String)
            formattedValue = DBNull.Value
            formattedStatistic = DBNull.Value
            If VarType(value) > 1 Then
                formattedValue = ListSamples.FormatNumberValue(value, valueFormat)
            End If
            If VarType(statistic) > 1 Then
                formattedStatistic = ListSamples.FormatNumberValue(statistic, statisticFormat)
                ' The sentinel is tested before the threshold because -1.7E+308 is below any
                ' realistic threshold and would otherwise land in category 2. With threshold 0.05,
                ' a statistic of 0.01 gives 2 and 0.2 gives 3.
                If statistic = -1.7E+308 Then
                    category = 1
                ElseIf statistic < threshold Then
                    category = 2
                Else
                    category = 3
                End If
            Else
                category = 1
            End If
        End Sub

        Private Sub BuildPlot(xIndex As Integer, plotKind As Integer, objectIndex As Integer, editObjectIndex As Integer, plotNumber As Integer)
            Dim count As Integer
            Dim parms As LegendStructures.SpInParmsType
            parms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
            Dim points() As LegendStructures.PlotArrayType
            Dim row, x As Integer

            ListSamples.LoadDefaultSizes(parms.VariableLabels, 0)
            ' EditInteractive comes from editObjectIndex, and the other display flags come from
            ' objectIndex.
            parms.EditInteractive = CInt(_panelObjects(editObjectIndex).V(0))
            With _panelObjects(objectIndex)
                parms.PlotSubType = .PlotSubType
                parms.ShowRadiusPct = .ShowRadiusPct
                parms.ShowAlpha = .ShowAlpha
                parms.ShowNoInt = .ShowNoInt
            End With
            parms.Overlay = 0
            parms.NumGroups = 1
            ' GroupName is sized to 1 so that the single group can use index 1.
            ReDim parms.GroupName(1)
            parms.GroupName(1) = StringTable.ReadString(121486)
            parms.Labels.GroupLabel = StringTable.ReadString(121486)
            parms.Labels.TextLabel1 = ""
            parms.Labels.TextLabel2 = ""
            ' This call with zeros stands whenever no case below loads a variable, for example
            ' kind 5 when the term holds more than one variable.
            parms.Labels.LoadVariableInfo(0, 0, 0)

            ' Only kinds 4 and 5 set NumRows and labels. For any other kind, no case runs here or
            ' in the loop below.
            Select Case plotKind
                Case 4
                    parms.NumRows = Options.Nobs
                    parms.Labels.YVar = Options.Mdl.VLab(Options.YPos)
                    ' The X label wraps the Y variable's label between two fixed strings.
                    parms.Labels.XVar = StringTable.ReadString(931597) & parms.Labels.YVar & StringTable.ReadString(37224)
                    parms.Labels.LabelX = parms.Labels.XVar
                    parms.Labels.LabelY = StringTable.ReadString(566612) & parms.Labels.YVar
                    parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
                    parms.OutMsg = StringTable.ReadString(931610)
                    parms.Labels.LoadVariableInfo(Options.Mdl.Vars(Options.YPos).Var.VarNo, 0, 0)
                Case 5
                    parms.NumRows = Options.Nobs
                    parms.Labels.XVar = Options.Mdl.XLab(xIndex)
                    parms.Labels.YVar = Options.Mdl.VLab(Options.YPos)
                    parms.Labels.LabelX = parms.Labels.XVar
                    parms.Labels.LabelY = StringTable.ReadString(566612) & parms.Labels.YVar
                    parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
                    parms.OutMsg = StringTable.ReadString(931663)
                    ' The df index is offset by Intercept. Variable info loads only when that term
                    ' has exactly one variable.
                    If Options.Mdl.df(xIndex + Options.Mdl.Intercept).NumVars = 1 Then
                        parms.Labels.LoadVariableInfo(Options.Mdl.Vars(Options.Mdl.df(xIndex + Options.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
                    End If
            End Select

            count = 0
            ' The array is sized NumRows + 1 because count starts filling at index 1, which leaves
            ' index 0 unused.
            ReDim points(parms.NumRows)
            Options.DfBetasFlag = 0
            ' Ratio starts at the same -1.7E+308 sentinel that ClassifyStatistic treats as
            ' category 1.
            Ratio = -1.7E+308
            For x = 1 To parms.NumRows
                ' Cancellation is polled at x = 1000, 2000 and so on, not on every row.
                If x Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                ' Rows whose RowUsed is 0 or less are skipped, so 10 rows with 2 excluded give
                ' count = 8.
                row = Options.ArrayData.RowUsed(x)
                If row > 0 Then
                    ' ResultA is overwritten for each row and read straight after, so the points
                    ' must be copied before the next iteration.
                    RegressionCalculations.ComputeObservationStats(row, ResultA, Options)
                    Select Case plotKind
                        Case 4
                            count += 1
                            With points(count)
                                .Y = ResultA.Curve.Residual
                                .X = ResultA.Curve.Predicted
                                .Group = 1
                                .W = 1
                                .F = 1
                                ' Text stores the data row number, not the loop position x.
                                .Text = row.ToString()
                            End With
                        Case 5
                            count += 1
                            With points(count)
                                .Y = ResultA.Curve.Residual
                                ' Xd is indexed by xIndex without the Intercept offset used for df
                                ' above.
                                .X = ResultA.Observations.Xd(xIndex)
                                .Group = 1
                                .W = 1
                                .F = 1
                                .Text = row.ToString()
                            End With
                    End Select
                End If
            Next
            ' This final poll covers runs shorter than 1000 rows, which never poll inside the
            ' loop.
            ChartHelpers.PollForCancel()

            If count > 0 Then
                ' NumRows shrinks to count so the dialog reads only the filled points. With no
                ' points, no dialog is shown.
                parms.NumRows = count
                PlotRenderer3.ShowScatterPlotDialog(parms, points, Sample, Units, _panelObjects(objectIndex).V(0), Panel)
            End If
        End Sub

    End Class
End Namespace
