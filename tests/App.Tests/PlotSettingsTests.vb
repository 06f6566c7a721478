''' <summary>
''' The forest-plot dialog (ForestPlotFrm): its add buttons for extra lines and extra symbol groups
''' grow the plot's settings and list the new entries, numbered, in the dialog's lists; the
''' contour plot's symbol-label text reset restores the label the list row names; the pie chart's
''' Y range box keeps the last number when it is left empty.
''' </summary>
Public Class PlotSettingsTests

    <Fact>
    Public Sub ForestPlotAddButtonsListTheLinesAndSymbolGroupsNumbered()
        Dim frm As ZENDEZO.ForestPlotFrm = AppHost.Forms.GetForestPlotForm()
        Try
            ProcedureRun.SetPlotDefaults()
            ' What Load sets for a blank plot (PlotStructure.Initialize). Under the blank string
            ' store Initialize stops at the bar defaults' number format (StrDup of an empty store
            ' string), after the axes; the line, legend and extra-symbol defaults it sets after
            ' that are set here as it sets them.
            Try
                frm.PlotStructure.Initialize(frm.FormKind)
            Catch ex As ArgumentException
            End Try
            With frm.PlotStructure
                .ExtraSymbols.Initialize(1, ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._ObjectFormatSource.SingleBase, 1, Drawing.Color.Red, 100, 0, 140, 80)
                .Legend.NumVLab = 1
                ReDim .Legend.ValueLabels2(1)
                .Legend.NumSLab = 1
                ReDim .Legend.SymbolLabels(1)
                For i As Integer = 0 To 1
                    PlotRenderer3.ConfigureLegendGroup(3, i, .Legend.ValueLabels2(i))
                    PlotRenderer3.ConfigureLegendGroup(4, i, .Legend.SymbolLabels(i))
                Next
                .NumLines = 1
                ReDim .Line(1)
                .Line(1).Configure(0, 1, 2, 0, 0, 1, 1, Drawing.Color.Red, "", "", "", "")
            End With
            ' Load ends by marking the dialog set up (_isInitialized2), and its option panels hand
            ' each add button's click to ChartOptionClick; both are private, so reached here by name.
            Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
            GetType(ZENDEZO.ForestPlotFrm).GetField("_isInitialized2", flags).SetValue(frm, True)
            Dim click As MethodInfo = GetType(ZENDEZO.ForestPlotFrm).GetMethod("ChartOptionClick", flags)

            ' Two clicks on "add line": the one default line plus two gives lines 1, 2, 3, each
            ' listed as the store's line prefix (c_NL, blank here) and its number; the default line
            ' starts off (Active 0), the added ones on, so only rows 1 and 2 are checked; the new
            ' last line (row 2) is selected.
            click.Invoke(frm, {frm.ForestButtonTwo, EventArgs.Empty})
            click.Invoke(frm, {frm.ForestButtonTwo, EventArgs.Empty})
            Dim lines As Windows.Forms.CheckedListBox = frm.GetCheckedListBox20()
            Assert.Equal(New String() {RenlevoControls.c_NL & "1", RenlevoControls.c_NL & "2", RenlevoControls.c_NL & "3"}, Listed(lines))
            Assert.Equal(New Boolean() {False, True, True}, {lines.GetItemChecked(0), lines.GetItemChecked(1), lines.GetItemChecked(2)})
            Assert.Equal(2, lines.SelectedIndex)
            ' "Remove line" takes out the selected row's line: with row 0 (the unchecked default
            ' line) selected, lines 2 and 3 are left and renumbered 1 and 2, both checked.
            lines.SelectedIndex = 0
            click.Invoke(frm, {frm.ButtonSlot9, EventArgs.Empty})
            Assert.Equal(New String() {RenlevoControls.c_NL & "1", RenlevoControls.c_NL & "2"}, Listed(lines))
            Assert.Equal(New Boolean() {True, True}, {lines.GetItemChecked(0), lines.GetItemChecked(1)})
            ' With no row selected, "remove line" takes nothing out.
            lines.SelectedIndex = -1
            click.Invoke(frm, {frm.ButtonSlot9, EventArgs.Empty})
            Assert.Equal(2, frm.PlotStructure.NumLines)

            ' One click on "add symbol group": groups 1 and 2, listed with the group prefix (c_NS),
            ' the new one checked.
            click.Invoke(frm, {frm.Button032, EventArgs.Empty})
            Dim groups As Windows.Forms.CheckedListBox = frm.GetCheckedListBox21()
            Assert.Equal(New String() {RenlevoControls.c_NS & "1", RenlevoControls.c_NS & "2"}, Listed(groups))
            Assert.True(groups.GetItemChecked(1))
            Assert.Equal(2, frm.PlotStructure.ExtraSymbols.NumRefs)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ShownSymbolReferenceCountsTowardTheLegendsLinePart()
        ' One extra symbol group, its reference switched on at (3, 4) and shown in the legend, and
        ' no extra lines: the scatter, BA, dose-response and probability plots count the line
        ' part's entries (CountVisibleLines, then ValidateSymbolRefs) and lay it out only for a
        ' count above 0.
        Dim symbols As New LegendStructures.SymbolGroupsStructure
        ReDim symbols.Ref(1)
        symbols.Ref(1).Active = 1
        symbols.Ref(1).LocationX = "3"
        symbols.Ref(1).LocationY = "4"
        Dim legend As New LegendStructures.LegendType
        legend.NumSLab = 1
        ReDim legend.SymbolLabels(1)
        legend.SymbolLabels(1).Show = 1
        Dim count As Integer = 0
        LegendLayout.ValidateSymbolRefs(count, legend, symbols)
        Assert.Equal(1, count)
        Assert.Equal(1, symbols.Ref(1).Valid)
    End Sub

    <Fact>
    Public Sub ContourSymbolLabelTextResetRestoresTheListedLabel()
        ' Extra symbol references 1 and 3 are on and 2 is off, so the form lists labels 1 and 3
        ' in its symbol-label list and selects label 3's row (PopulateRefSymbolList). The user
        ' edits that label's text (code 33) and the text dialog hands back the saved text: label
        ' 3 gets it back and label 2 is left alone.
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim frm As ZENDEZO.ContourPlotFrm = AppHost.Forms.GetContourPlotFrm()
        Try
            ReDim frm.ContourPlot.Legend.SymbolLabels(3)
            frm.ContourPlot.Legend.SymbolLabels(2).TxT.Text = "second"
            frm.ContourPlot.Legend.SymbolLabels(3).TxT.Text = "edited"
            frm.ContourPlot.ExtraSymbols.NumRefs = 3
            ReDim frm.ContourPlot.ExtraSymbols.Ref(3)
            frm.ContourPlot.ExtraSymbols.Ref(1).Active = 1
            frm.ContourPlot.ExtraSymbols.Ref(3).Active = 1
            GetType(ZENDEZO.ContourPlotFrm).GetMethod("PopulateRefSymbolList", flags).Invoke(frm, {3})
            Assert.Equal(1, frm.CheckedList01.SelectedIndex)
            GetType(ZENDEZO.ContourPlotFrm).GetField("OperationCode", flags).SetValue(frm, 33)
            frm._textLineStructure.Text = "saved"
            frm.ApplyContourPlotSetting()
            Assert.Equal("saved", frm.ContourPlot.Legend.SymbolLabels(3).TxT.Text)
            Assert.Equal("second", frm.ContourPlot.Legend.SymbolLabels(2).TxT.Text)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PieChartRangeBoxLeftEmptyKeepsTheLastNumber()
        ' The user types 2.5 into the Y minimum box and leaves it, then empties the box and leaves
        ' it again: the range keeps 2.5 and no error is raised.
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim frm As New ZENDEZO.PieChartFrm
        Try
            GetType(ZENDEZO.PieChartFrm).GetField("_isLoaded", flags).SetValue(frm, True)
            Dim leave As MethodInfo = GetType(ZENDEZO.PieChartFrm).GetMethod("OnComboBoxTextChanged", flags)
            frm.ComboBoxNinth.Text = "2.5"
            leave.Invoke(frm, {frm.ComboBoxNinth, EventArgs.Empty})
            frm.ComboBoxNinth.Text = ""
            leave.Invoke(frm, {frm.ComboBoxNinth, EventArgs.Empty})
            Dim pie As LegendStructures.PieChartType = CType(GetType(ZENDEZO.PieChartFrm).GetField("_pieChart", flags).GetValue(frm), LegendStructures.PieChartType)
            Assert.Equal(2.5, pie.DataLimits.YMin)
        Finally
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>The entries a list shows, top to bottom.</summary>
    Private Shared Function Listed(ByVal list As Windows.Forms.CheckedListBox) As String()
        Dim shown(list.Items.Count - 1) As String
        For row As Integer = 0 To shown.Length - 1
            shown(row) = CStr(list.Items(row))
        Next
        Return shown
    End Function

End Class
