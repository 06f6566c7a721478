''' <summary>
''' The scatter-plot dialog, made the way the program makes it (AppHost.Forms, My.Forms), holds its
''' frame shapes in a ShapeContainer on the dialog that paints them, and its line-width spin box keeps
''' a value handed to it within the box's bounds, as BindSpinBox hands it stored settings.
''' </summary>
Public Class PlotDialogTests

    <Fact>
    Public Sub ScatterPlotDialogPaintsItsFrameShapeAndItsLineWidthBoxStaysInBounds()
        Dim dialog As ZENDEZO.ScatterPlotFrm1 = AppHost.Forms.GetScatterPlotFrm1()
        Try
            Dim frame As Microsoft.VisualBasic.PowerPacks.RectangleShape = dialog.PlotAreaShape
            Dim holder As Microsoft.VisualBasic.PowerPacks.ShapeContainer = frame.Parent
            Assert.Same(dialog, holder.Parent)
            Assert.Equal(2, holder.Shapes.Count)

            ' The frame keeps its designer bounds (0, 0, 75, 23); its 1-pixel border runs inside
            ' them: rows y = 0 and y = 22 for x = 0..74, columns x = 0 and x = 74. So (37, 0),
            ' (37, 22), (0, 11) and (74, 11) are border colour; (37, 11) inside and (100, 11)
            ' beyond it show the background.
            Dim border As System.Drawing.Color = frame.BorderColor
            Using bmp As New System.Drawing.Bitmap(holder.Width, holder.Height)
                holder.DrawToBitmap(bmp, New System.Drawing.Rectangle(0, 0, holder.Width, holder.Height))
                For Each p As System.Drawing.Point In {New System.Drawing.Point(37, 0), New System.Drawing.Point(37, 22),
                                                      New System.Drawing.Point(0, 11), New System.Drawing.Point(74, 11)}
                    Assert.Equal(border.ToArgb(), bmp.GetPixel(p.X, p.Y).ToArgb())
                Next
                Assert.NotEqual(border.ToArgb(), bmp.GetPixel(37, 11).ToArgb())
                Assert.NotEqual(border.ToArgb(), bmp.GetPixel(100, 11).ToArgb())
            End Using

            ' The box's bounds are 0..100: 250 comes back as 100, -4 as 0, and 3 stays 3.
            Dim lineWidth As RenlevoControls.SpinBoxNC = dialog.LineWidthSpinBox
            lineWidth.Value = 250
            Assert.Equal(100D, lineWidth.Value)
            lineWidth.Value = -4
            Assert.Equal(0D, lineWidth.Value)
            lineWidth.Value = 3
            Assert.Equal(3D, lineWidth.Value)
        Finally
            dialog.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The bar chart's, box plot's, Bland-Altman plot's, violin plot's, 3D surface plot's and double
    ''' dendrogram's extra-symbol button (the split button each window's load binds to
    ''' ExtraSymbols.Group(1), beside the extra-symbol list): its window's custom button opens the
    ''' symbol editor for the group picked in the list, and OK there gives that group the edited
    ''' symbol; a symbol picked from the button goes to that group too.
    ''' </summary>
    <Fact>
    Public Sub ExtraSymbolButtonEditsTheListedGroupsSymbol()
        ' The start's symbol tables, as the symbol editor's OK keeps its recent symbols there.
        ProcedureRun.SetPlotDefaults()
        GlobalSettings.ChartDimension.AssignShapes()
        NumberParser2.SetDefaultStyles()
        PlotRenderer3.BuildSymbolTables()
        GlobalSettings.DefaultGraphicsStyle.Initialize()
        NumberParser2.InitializeCodeTables()
        NumberParser2.InitializeSymbolTables()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        ' Window, its plot settings, the step binding the button, the step filling the list (given
        ' group 2 to select) and the button.
        Dim windows(,) As String = {{"BarChartFrm", "Chart", "InitSymbolButton", "FillExtraSymbolList", "SplitButton22"}, {"BoxPlotFrm", "_boxPlot", "ApplySymbolImage", "LoadSymbolGroups", "SplitButtonSlot29"}, {"BAPlotFrm", "_plot", "ApplySymbolImage", "FillRefGroupList", "SplitButton22Alt"}, {"ViolinPlotFrm", "_violinPlot", "SetSplitButtonSymbol", "BuildSymbolGroupCombo", "SplitButton58"}, {"SurfacePlot3DFrm", "SurfacePlot", "InitSymbolSplitButton", "PopulateGroupList", "SplitButtonSlot2"}, {"DblDendroFrm", "_dendroStructure", "ApplySymbolImage", "FillSymbolGroupList", "SplitButton54"}}
        For i As Integer = 0 To windows.GetLength(0) - 1
            Dim frm As Windows.Forms.Form = CType(Activator.CreateInstance(GetType(ZENDEZO.BarChartFrm).Assembly.GetType("ZENDEZO." & windows(i, 0))), Windows.Forms.Form)
            Try
                Dim plotField As FieldInfo = frm.GetType().GetField(windows(i, 1), flags)
                Dim plot As ValueType = CType(plotField.GetValue(frm), ValueType)
                Dim extraField As FieldInfo = plot.GetType().GetField("ExtraSymbols")
                Dim extra As LegendStructures.SymbolGroupsStructure = CType(extraField.GetValue(plot), LegendStructures.SymbolGroupsStructure)
                extra.Reset(1, ZENDEZO.Enums._ObjectNumType.Group, ZENDEZO.Enums._ObjectFormatSource.Multiple, GlobalSettings.DefaultEndIndex, Color.Red, 100, 0, 140, 80)
                extraField.SetValue(plot, extra)
                plotField.SetValue(frm, plot)
                Dim size1 As Single = extra.Group(1).PcntSize

                Dim button As RenlevoControls.SplitButton = CType(frm.GetType().GetProperty(windows(i, 4), flags).GetValue(frm), RenlevoControls.SplitButton)
                button.Image = New Bitmap(24, 24)
                frm.GetType().GetMethod(windows(i, 2), flags, Nothing, {GetType(RenlevoControls.SplitButton).MakeByRefType(), GetType(LegendStructures.SymbolStructure).MakeByRefType()}, Nothing).Invoke(frm, New Object() {button, extra.Group(1)})
                frm.GetType().GetMethod(windows(i, 3), flags).Invoke(frm, New Object() {2})
                ProcedureRun.WithDialog(Of ZENDEZO.SymbolFrm)(
                    Sub()
                        button.ShowWindow()
                        button.DDWT.Controls.OfType(Of Windows.Forms.Button)().First(Function(b) b.Tag Is Nothing).PerformClick()
                    End Sub,
                    Sub(editor)
                        editor.Symbol.PcntSize = 150
                        editor.Button1.PerformClick()
                    End Sub)
                extra = CType(extraField.GetValue(plotField.GetValue(frm)), LegendStructures.SymbolGroupsStructure)
                Assert.True(150.0F = extra.Group(2).PcntSize, windows(i, 0))
                Assert.Equal(size1, extra.Group(1).PcntSize)
                button.ShowWindow()
                button.DDWT.Controls.OfType(Of Windows.Forms.Button)().First(Function(x) x.Tag IsNot Nothing AndAlso CInt(x.Tag) = 10).PerformClick()
                extra = CType(extraField.GetValue(plotField.GetValue(frm)), LegendStructures.SymbolGroupsStructure)
                Assert.True(GlobalSettings.DefaultPrintOptions.StandardSymbols(10).BorderColor = extra.Group(2).BorderColor, windows(i, 0) & " pick")
            Finally
                frm.Dispose()
            End Try
        Next
    End Sub

    ''' <summary>
    ''' A Y-axis line style picked on the bar chart leaves the extra-symbol button bound: a symbol
    ''' picked on that button afterwards still goes to the group picked in the extra-symbol list.
    ''' </summary>
    <Fact>
    Public Sub BarChartExtraSymbolPickStillWorksAfterAYAxisLinePick()
        ProcedureRun.SetPlotDefaults()
        GlobalSettings.ChartDimension.AssignShapes()
        NumberParser2.SetDefaultStyles()
        PlotRenderer3.BuildSymbolTables()
        GlobalSettings.DefaultGraphicsStyle.Initialize()
        NumberParser2.InitializeCodeTables()
        NumberParser2.InitializeSymbolTables()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim frm As New ZENDEZO.BarChartFrm
        Try
            frm.Chart.ExtraSymbols.Reset(1, ZENDEZO.Enums._ObjectNumType.Group, ZENDEZO.Enums._ObjectFormatSource.Multiple, GlobalSettings.DefaultEndIndex, Color.Red, 100, 0, 140, 80)
            frm.Chart.Axis = New LegendStructures.AxisParmsType(3) {}
            Dim button As RenlevoControls.SplitButton = frm.SplitButton22
            button.Image = New Bitmap(24, 24)
            GetType(ZENDEZO.BarChartFrm).GetMethod("FillExtraSymbolList", flags).Invoke(frm, New Object() {2})
            ' The user picks a Y-axis line style, then the tenth symbol on the extra-symbol button.
            GetType(ZENDEZO.BarChartFrm).GetMethod("OnLineSettingChanged", flags).Invoke(frm, New Object() {frm.SplitButton2, EventArgs.Empty})
            button.SelectedIndex = 9
            GetType(ZENDEZO.BarChartFrm).GetMethod("OnSymbolImageChanged", flags).Invoke(frm, New Object() {button, EventArgs.Empty})
            Assert.Equal(GlobalSettings.DefaultPrintOptions.StandardSymbols(10).BorderColor, frm.Chart.ExtraSymbols.Group(2).BorderColor)
        Finally
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The bar chart's and box plot's legend-frame line button and interior-fill button (the split
    ''' buttons each window's load binds to Legend.Frame and PlotData.InteriorFill): each one's custom
    ''' button opens the line or fill editor on that element, and a fill picked from the fill button's
    ''' list goes to that fill; in the bar chart also after a line was selected in the line list and a
    ''' line style picked on the buttons of the line connecting the means, the legend frame, the bar
    ''' extension and the chart line, whose bar-extension button then edits its own line.
    ''' </summary>
    <Fact>
    Public Sub LineAndFillButtonsOpenTheEditorOnTheirElement()
        ProcedureRun.SetPlotDefaults()
        GlobalSettings.ChartDimension.AssignShapes()
        NumberParser2.SetDefaultStyles()
        PlotRenderer3.BuildSymbolTables()
        GlobalSettings.DefaultGraphicsStyle.Initialize()
        NumberParser2.InitializeCodeTables()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim barChart As New ZENDEZO.BarChartFrm, boxPlot As New ZENDEZO.BoxPlotFrm
        Try
            ' Window, its plot settings, the custom-button handlers of its line and fill buttons,
            ' those buttons, and the fill button's pick handler.
            Dim windows(,) As Object = {{barChart, "Chart", "ChartButton_Click", barChart.SplitButton13, "OnFillColorOpening", barChart.SplitButton12, "OnPatternSelected"}, {boxPlot, "_boxPlot", "OnLineStyleButtonClick", boxPlot.ExportSplitButton, "OnFillPickerClick", boxPlot.SplitButton01, "OnFillButtonClick"}}
            barChart.Chart.Axis = New LegendStructures.AxisParmsType(3) {}
            barChart.Chart.NumLines = 1
            ReDim barChart.Chart.Line(1)
            barChart.Chart.Line(1).Line.Configure(ZENDEZO.Enums._ObjectNumType.One, 0, 0, Color.Black)
            barChart.Chart.Legend.NumVLab = 1
            ReDim barChart.Chart.Legend.ValueLabels2(1)
            barChart.Chart.BarS.ConnectBetweenMeans.Line.Configure(ZENDEZO.Enums._ObjectNumType.One, 0, 0, Color.Black)
            barChart.CheckedListBox098.Items.Add("")
            barChart.CheckedListBox098.SelectedIndex = 0
            GetType(ZENDEZO.BarChartFrm).GetMethod("OnLineItemChecked", flags).Invoke(barChart, New Object() {barChart.CheckedListBox098, EventArgs.Empty})
            GetType(ZENDEZO.BarChartFrm).GetMethod("OnLineSettingChanged", flags).Invoke(barChart, New Object() {barChart.SplitButton14, EventArgs.Empty})
            For Each picked As RenlevoControls.SplitButton In New RenlevoControls.SplitButton() {barChart.SplitButton13, barChart.SplitButton24, barChart.SplitButton1}
                GetType(ZENDEZO.BarChartFrm).GetMethod("OnLineSettingChanged", flags).Invoke(barChart, New Object() {picked, EventArgs.Empty})
            Next
            barChart.Chart.BarExtendLine.Line.Configure(ZENDEZO.Enums._ObjectNumType.One, 0, 0, Color.Black)
            barChart.Chart.BarExtendLine.Line.Group(0).Style.Width = 3
            Dim extendWidth As Integer = 0
            ProcedureRun.WithDialog(Of ZENDEZO.LineDefaultStyleFrm)(
                Sub() GetType(ZENDEZO.BarChartFrm).GetMethod("ChartButton_Click", flags).Invoke(barChart, New Object() {barChart.SplitButton24, EventArgs.Empty}),
                Sub(editor)
                    extendWidth = editor._lineGroups.Group(editor._lineGroups.Grp).Style.Width
                    editor.Btn_Cancel.PerformClick()
                End Sub)
            Assert.True(3 = extendWidth, "BarChartFrm bar extend line editor")
            For i As Integer = 0 To windows.GetLength(0) - 1
                Dim frm As Windows.Forms.Form = CType(windows(i, 0), Windows.Forms.Form)
                Dim plotField As FieldInfo = frm.GetType().GetField(CStr(windows(i, 1)), flags)
                Dim plot As ValueType = CType(plotField.GetValue(frm), ValueType)
                Dim legend As LegendStructures.LegendType = CType(plot.GetType().GetField("Legend").GetValue(plot), LegendStructures.LegendType)
                legend.Frame.Configure(ZENDEZO.Enums._ObjectNumType.One, 0, 0, Color.Black)
                legend.Frame.Group(0).Style.Width = 3
                plot.GetType().GetField("Legend").SetValue(plot, legend)
                Dim data As LegendStructures.PlotDataType = CType(plot.GetType().GetField("PlotData").GetValue(plot), LegendStructures.PlotDataType)
                data.InteriorFill.SolidColor = Color.Red
                plot.GetType().GetField("PlotData").SetValue(plot, data)
                plotField.SetValue(frm, plot)

                Dim width As Integer = 0, colour As Color = Color.Empty
                ProcedureRun.WithDialog(Of ZENDEZO.LineDefaultStyleFrm)(
                    Sub() frm.GetType().GetMethod(CStr(windows(i, 2)), flags).Invoke(frm, New Object() {windows(i, 3), EventArgs.Empty}),
                    Sub(editor)
                        width = editor._lineGroups.Group(editor._lineGroups.Grp).Style.Width
                        editor.Btn_Cancel.PerformClick()
                    End Sub)
                ' The fill editor asks for the colour through the colour dialog it opens over itself.
                ProcedureRun.WithDialog(Of ZENDEZO.FillColorFrm)(
                    Sub() frm.GetType().GetMethod(CStr(windows(i, 4)), flags).Invoke(frm, New Object() {windows(i, 5), EventArgs.Empty}),
                    Sub(editor)
                        colour = editor.Fill.SolidColor
                        System.Windows.Forms.Application.OpenForms(System.Windows.Forms.Application.OpenForms.Count - 1).Close()
                    End Sub,
                    Function(editor) System.Windows.Forms.Application.OpenForms(System.Windows.Forms.Application.OpenForms.Count - 1) IsNot editor)
                Assert.True(3 = width, frm.Name & " line editor")
                Assert.True(Color.Red = colour, frm.Name & " fill editor")
                CType(windows(i, 5), RenlevoControls.SplitButton).SelectedIndex = 0
                frm.GetType().GetMethod(CStr(windows(i, 6)), flags).Invoke(frm, New Object() {windows(i, 5), EventArgs.Empty})
                data = CType(plot.GetType().GetField("PlotData").GetValue(plotField.GetValue(frm)), LegendStructures.PlotDataType)
                Assert.True(GlobalSettings.DefaultColorPalette.ColorSets(1).SolidColor = data.InteriorFill.SolidColor, frm.Name & " fill pick")
            Next
        Finally
            barChart.Dispose()
            boxPlot.Dispose()
        End Try
    End Sub

End Class
