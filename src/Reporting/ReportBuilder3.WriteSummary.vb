' Produces the summary text and the two-way chart for a table. RenderTable fills Matrix and Cells
' one cell at a time, picks a title and footer by BatchCount, and sets LastRow, LastColumn,
' Iterations and Grade. It then builds 1-based data and label arrays and passes them to
' BarChartRenderer. WriteSummary reads those same shared fields to decide between a one-line
' message and a list of formatted statistics. Both routines write through AutoReportModule under
' HeKind.
Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder3

        Private Sub WriteSummary()
            AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(803752), _sheetName, 0, HeKind)
            ' The subtitle is added only when LegendFontSize is non-zero; the title on the line
            ' above is always written.
            If GlobalSettings.LegendFontSize <> 0 Then
                AutoReportModule.SetReportSubTitleIndexed(StringTable.ReadString(37525) & _sheetName & StringTable.ReadString(37224), 0, HeKind)
            End If
            ' Iterations and Grade count leading label columns and rows, so this tests how many
            ' data columns and rows remain. With LastColumn 3 and Iterations 1 the difference is 2
            ' and the statistics are written; with LastColumn 2 only the single message row is
            ' written.
            If LastColumn - Iterations <= 1 Or LastRow - Grade <= 1 Then
                AutoReportModule.WriteRow3(StringTable.ReadString(894474), 0, HeKind, False, False, "", StringTable.ReadString(50523), 0)
            Else
                AutoReportModule.ApplyRulerJustifications(_rulers(9), HeKind)
                AutoReportModule.Invoke(StringTable.ReadString(294134), 0, StringTable.ReadString(294819), 0, HeKind)
                AutoReportModule.AppendValues(StringTable.ReadString(893901), 0, ListSamples.FormatNumberValue(Mean, Footnote), DecimalPlaces, HeKind, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(893880), 0, ListSamples.FormatNumberValue(LowerQuartile, Footnote), DecimalPlaces, HeKind, "", 0)
                ' Guards against division by zero and against Margin holding the -1.7E+308 marker.
                ' With Margin 9 and Angle 16, Height is Sqrt(9/25) = 0.6. Otherwise the marker
                ' itself is formatted.
                If Not (Margin + Angle = 0) And Not (Margin = -1.7E+308) Then
                    Height = Math.Sqrt(Margin / (Margin + Angle))
                Else
                    Height = -1.7E+308
                End If
                AutoReportModule.AppendValues(StringTable.ReadString(893908), 0, ListSamples.FormatNumberValue(Height, Footnote), DecimalPlaces, HeKind, "", 0)
                ' With Mean 4 and Strain 16, Height is Sqrt(16/4) = 2. A Strain of zero or less
                ' stores the marker instead. Height is reused, so this overwrites the value
                ' appended just above.
                If Strain > 0 Then
                    Height = Math.Sqrt(Mean * Mean / Math.Sqrt(Strain))
                Else
                    Height = -1.7E+308
                End If
                AutoReportModule.AppendValues(StringTable.ReadString(893975), 0, ListSamples.FormatNumberValue(Height, Footnote), DecimalPlaces, HeKind, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(894002), 0, ListSamples.FormatNumberValue(Minimum, Footnote), DecimalPlaces, HeKind, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(894055), 0, ListSamples.FormatNumberValue(Median, Footnote), DecimalPlaces, HeKind, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(894114), 0, ListSamples.FormatNumberValue(Ratio, Footnote), DecimalPlaces, HeKind, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(894147), 0, ListSamples.FormatNumberValue(Fraction, Footnote), DecimalPlaces, HeKind, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(894178), 0, ListSamples.FormatNumberValue(Ceiling, Footnote), DecimalPlaces, HeKind, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(894263), 0, ListSamples.FormatNumberValue(Modulus, Footnote), DecimalPlaces, HeKind, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(229366), 0, ListSamples.FormatNumberValue(Distance, Footnote), DecimalPlaces, HeKind, "", 0)
            End If
            ' Runs on both branches, so the block is closed the same way whether it holds the
            ' message row or the full statistics.
            AutoReportModule.ApplyKeepTogetherLayout(HeKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        Private Sub RenderTable(ByVal kind As BarChartRenderer.PlotKind, ByVal captionIndex As Integer, ByVal valueIndex As Integer)
            LastColumn = _columnCount - 1
            LastRow = _rowCount - 1
            ' The extra row is needed because the data loop below reads Matrix(Position + 1, ...),
            ' and Position can reach LastRow, which equals _rowCount - 1.
            ReDim Matrix(_rowCount + 1, _columnCount + 1)
            ReDim RowSpans(_rowCount)
            ColumnStep = 1
            Dim rowLabels() As String, columnLabels() As String
            Dim k As Integer
            Dim title As String, subtitle As String
            Dim data(,) As Double
            Dim x As Integer, y As Integer
            ' Row 0 and column 0 are not visited. title and FooterText are reassigned on every
            ' pass, so the values chosen for the last cell are the ones passed to the chart.
            For Interval = 1 To LastRow
                CurrentRow = Interval
                For ColumnCursor = 1 To LastColumn
                    Select Case BatchCount
                        Case 1
                            ComputeCells1()
                            title = StringTable.ReadString(365605)
                            FooterText = StringTable.ReadString(623568)
                        Case 2
                            ComputeCells2(False)
                            title = StringTable.ReadString(976588)
                            FooterText = StringTable.ReadString(974556)
                        Case 3
                            ComputeCells3(False)
                            title = StringTable.ReadString(1295725) & CaptionSuffix
                            FooterText = StringTable.ReadString(1295764) & CaptionSuffix
                        Case 4
                            ComputeCells4(False)
                            title = StringTable.ReadString(1295725) & Heading
                            FooterText = StringTable.ReadString(1295764) & Heading
                        Case 5
                            ComputeCells5()
                            title = StringTable.ReadString(893396)
                            FooterText = StringTable.ReadString(1111626)
                        Case 6
                            ComputeCells6()
                            title = StringTable.ReadString(893471)
                            FooterText = StringTable.ReadString(1411615)
                        Case 7
                            ComputeCells7()
                            title = StringTable.ReadString(893520)
                            FooterText = StringTable.ReadString(1411662)
                        Case Else
                            ComputeCellsDefault()
                            title = StringTable.ReadString(893577)
                            FooterText = StringTable.ReadString(1411717)
                    End Select
                Next ColumnCursor
            Next Interval
            ' These two fields depend on whether Cells(1, 1) and Cells(2, 0) are empty. They shift
            ' FirstColumnIndex and FirstRowIndex, so any label row or column is left out of the
            ' data.
            Iterations = FactorVariableBuilder.SelectInt(Cells(1, 1) = "", 1, 0)
            Grade = FactorVariableBuilder.SelectInt(Cells(2, 0) = "", 1, 0)
            ' Requires more than one data column once Bay and Iterations are removed. For example,
            ' LastColumn 3, Bay 0 and Iterations 1 gives 2, so the method continues.
            If LastColumn - Bay - Iterations <= 1 Then
                Exit Sub
            End If
            If LastRow - FirstRowOffset - Grade <= 1 Then
                Exit Sub
            End If
            FirstRowIndex = 1 + Grade
            FirstColumnIndex = 1 + Iterations
            ' Bay and FirstRowOffset are not subtracted here. With LastColumn 4, Iterations 1,
            ' LastRow 5 and Grade 0, CellTotal is 3 * 5 = 15.
            CellTotal = (LastColumn - Iterations) * (LastRow - Grade)
            ReDim data(LastRow, LastColumn)
            ReDim rowLabels(LastRow)
            ReDim columnLabels(LastColumn)
            ' Group is incremented before each store, so the label arrays are filled from index 1
            ' and slot 0 stays unused.
            Group = 0
            For x = FirstRowIndex To LastRow
                Group += 1
                ' Row labels come from Cells one row below x, matching the + 1 row offset used
                ' when reading Matrix.
                rowLabels(Group) = CStr(Cells(x + 1, 0))
            Next x
            Group = 0
            For y = FirstColumnIndex To LastColumn
                Group += 1
                ' When row 0 holds text, the column label is that text, a separator string, then
                ' the row 1 text. Otherwise it is the row 1 text alone.
                columnLabels(Group) = CStr(If(Cells(0, y) <> "", Cells(0, y) & StringTable.ReadString(50523), "") & Cells(1, y))
            Next y
            k = 0
            For Position = FirstRowIndex To LastRow
                k += 1
                Group = 0
                For ColumnIndex = FirstColumnIndex To LastColumn
                    Group += 1
                    ' CDbl raises an exception if a Matrix value can't be converted to Double.
                    data(k, Group) = CDbl(Matrix(Position + 1, ColumnIndex))
                Next ColumnIndex
            Next Position
            Comment = CaptionSuffix
            Description = Heading
            ' Position is reused here to hold a panel setting. Only a value of 1 produces a
            ' subtitle.
            Position = CInt(PanelObjects(118).V(0))
            subtitle = ""
            If Position = 1 Then
                ' A non-empty Line2b takes precedence. A group label is built only when grouping
                ' is active and group-by values are in use; otherwise the subtitle stays empty.
                If HeKind.Ptt.Line2b <> "" Then
                    subtitle = HeKind.Ptt.Line2b
                ElseIf AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.Active > 0 And AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.GroupByValuesUsed Then
                    subtitle = CellClassifier.FormatFactorLabel(AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.GroupIndex, AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.Bp, AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.Break, AppHost.ActiveDataFactory.GetActiveForm().GroupSettings.BreakValues, BreakParameters(1).VariableNames, BreakParameters(1).ValueLabels, True)
                End If
            End If
            ' The row and column counts match the 1-based arrays filled above.
            BarChartRenderer.InitTwoWayData(LastRow - Grade, LastColumn - Iterations, data, rowLabels, columnLabels, Comment, FooterText, Description, title, subtitle, BoxPlot, 0)
            ' captionIndex and valueIndex choose which PanelObjects entries supply the caption
            ' value and the integer value for the plot editor.
            BarChartRenderer.ShowPlotEditor(50, kind, CellTotal, BoxPlot, Lap, Captions, PanelObjects(captionIndex).V(0), CInt(PanelObjects(valueIndex).V(0)), Panel2, IsPreview)
        End Sub
    End Class
End Namespace
