''' <summary>
''' The violin plot dialog's defaults (PanelFrm's plot button for form type ViolinPlotFrm2 opens
''' ViolinPlotFrm, whose load runs ViolinPlotStructure.Initialize): the histogram, dot plot and
''' percentile segments take the default group colours, the palette codes 0, 174, 80, ... turned
''' into colours by ColorBuilder at the saturation, lightness and alpha each step gives.
''' </summary>
Public Class PlotColourTests

    <Fact>
    Public Sub ViolinPlotDefaultsColourTheGroupsFromThePaletteCodes()
        ProcedureRun.SetPlotDefaults()

        ' The form's load step, as ViolinPlotFrm runs it for raw data. Under the blank string
        ' store the defaults stop at the axes' number format (StrDup of an empty store string),
        ' after the colour steps.
        Dim violin As LegendRenderer.ViolinPlotStructure
        Try
            violin.Initialize(ZENDEZO.Enums._FormType.ViolinPlotFrm2, ZENDEZO.Enums._ProcDataInputType.RawDataSubject)
        Catch ex As ArgumentException
        End Try

        ' Hue code h on the 0-255 wheel is h/256 of the turn; groups 1 and 2 take codes 0 and 174.
        ' Histogram (saturation 255, lightness 106): q = 2 x 106 = 212, p = 0. Code 0 is pure red,
        ' (212, 0, 0); code 174 (0.6797 of the turn) is blue with a little red: red 212 x 6 x
        ' (0.6797 - 2/3) = 16.56, so (17, 0, 212).
        With violin.HP.Histo.FillG
            Assert.Equal(Color.FromArgb(255, 212, 0, 0).ToArgb(), .Group(1).Fill.SolidColor.ToArgb())
            Assert.Equal(Color.FromArgb(255, 17, 0, 212).ToArgb(), .Group(2).Fill.SolidColor.ToArgb())
        End With
        ' Dot plot (full saturation, lightness 128, alpha 78): q = 255, p = 2 x 128 - 255 = 1, so
        ' code 0 is (255, 1, 1) at alpha 78.
        Assert.Equal(Color.FromArgb(78, 255, 1, 1).ToArgb(), violin.DotPlot.Group(1).Fill.SolidColor.ToArgb())
        ' Percentile segments (saturation 144, lightness 128): q x 255 = 128 + 144 - 128 x 144 / 255
        ' = 199.72 and p x 255 = 256 - 199.72 = 56.28, so code 0 is (200, 56, 56) in every
        ' segment 1 to 15.
        Assert.Equal(Color.FromArgb(255, 200, 56, 56).ToArgb(), violin.PTile.Seg(1).FillGroups.Group(1).Fill.SolidColor.ToArgb())
        Assert.Equal(Color.FromArgb(255, 200, 56, 56).ToArgb(), violin.PTile.Seg(15).FillGroups.Group(1).Fill.SolidColor.ToArgb())
    End Sub

    <Fact>
    Public Sub ViolinLegendLabelShownByGroupsAheadOfAnyOtherEntryGetsItsEntriesAndLineSamples()
        ProcedureRun.SetPlotDefaults()
        Dim violin As LegendRenderer.ViolinPlotStructure
        Try
            violin.Initialize(ZENDEZO.Enums._FormType.ViolinPlotFrm2, ZENDEZO.Enums._ProcDataInputType.RawDataSubject)
        Catch ex As ArgumentException
        End Try
        ' Two groups; the label of the line between the boxes (TLab 1, its line on by default) is
        ' shown once per group, as a line or as a line with the group's symbol, with a vertical
        ' space after the last group, and no legend entry has been laid out before it.
        violin.PD.NumGroups = 2
        With violin.Legend.TextLabels(1)
            .Show = 1
            .ShowByGroups = 1
            .ShowVertSpace = 1
            .VerticalSpace = 7
        End With
        For showSymbols As Integer = 0 To 1
            violin.Legend.TextLabels(1).ShowSymbols = showSymbols
            violin.Legend.Entry = Nothing
            violin.Legend.EntryId = 0
            ' The violin plot's first legend pass, as DrawViolinPlot runs it.
            Using bmp As New Bitmap(200, 200), g As Graphics = Graphics.FromImage(bmp)
                LegendLayout.LayoutLegendTitles(1, violin.Legend, g)
                LegendRenderer.DrawLegend2(1, violin, g)
            End Using
            ' Pass 1 counts one entry per group and stores the space on the last group's entry.
            Assert.Equal(2, violin.Legend.NumEntries)
            Assert.Equal(7, violin.Legend.Entry(2).VerticalSpace)
            ' Passes 2 and 3 as DrawViolinPlot and the plot's drawing run them: each group's entry
            ' draws its line sample, with or without the group's symbol on it (the line's dim grey
            ' under these defaults).
            ReDim violin.Legend.Entry(violin.Legend.NumEntries + 10)
            Using bmp As New Bitmap(400, 400), g As Graphics = Graphics.FromImage(bmp)
                violin.Legend.EntryId = 0
                LegendRenderer.DrawLegend2(2, violin, g)
                LegendLayout.FitLegendLayout(400, 400, violin.Legend)
                violin.Legend.EntryId = 0
                LegendRenderer.DrawLegend2(3, violin, g)
                Dim linePixels As Integer = 0
                For y As Integer = 0 To 399
                    For x As Integer = 0 To 399
                        If bmp.GetPixel(x, y).ToArgb() = Color.DimGray.ToArgb() Then linePixels += 1
                    Next
                Next
                Assert.True(linePixels > 0, "no line sample with ShowSymbols " & showSymbols)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub BoxPlotLegendLabelShownByGroupsAheadOfAnyOtherEntryGetsItsEntries()
        ProcedureRun.SetPlotDefaults()
        Dim bp As LegendDrawing.BoxPlotStructure
        Try
            bp.Configure(ZENDEZO.Enums._FormType.BoxPlotFrm1, ZENDEZO.Enums._ProcDataInputType.RawDataSubject)
        Catch ex As ArgumentException
        End Try
        ' The same label on the box plot (line between the boxes, TLab 1), laid out by the box
        ' plot's first legend pass (DrawLegend's reference-label step) before any other entry.
        bp.PlotData.NumGroups = 2
        With bp.Legend.TextLabels(1)
            .Show = 1
            .ShowByGroups = 1
            .ShowVertSpace = 1
            .VerticalSpace = 7
        End With
        For showSymbols As Integer = 0 To 1
            bp.Legend.TextLabels(1).ShowSymbols = showSymbols
            bp.Legend.Entry = Nothing
            bp.Legend.EntryId = 0
            Using bmp As New Bitmap(200, 200), g As Graphics = Graphics.FromImage(bmp)
                LegendLayout.LayoutLegendTitles(1, bp.Legend, g)
                LegendDrawing.DrawBoxPlotLegend(1, bp, g)
            End Using
            Assert.Equal(2, bp.Legend.NumEntries)
            Assert.Equal(7, bp.Legend.Entry(2).VerticalSpace)
        Next
    End Sub

    ''' <summary>
    ''' The colour panel's eleven user colours (NumberParser2.InitColorTables) and a colour set's
    ''' slots (ResetColorTables) start as copies of slot 0; a channel written in place into one of
    ''' them, as ApplyInputValue writes a typed value, leaves the others at 0.
    ''' </summary>
    <Fact>
    Public Sub ChannelOfOneColourEntryLeavesTheOthersAlone()
        Dim spec As Reporting2.PlotSpec
        NumberParser2.InitColorTables(spec)
        spec.UserColors(3).C(0).A(1) = 200
        Assert.Equal(0, spec.UserColors(0).C(0).A(1))
        Assert.Equal(0, spec.UserColors(4).C(0).A(1))

        Dim group As Reporting2.ColorGroup
        NumberParser2.ResetColorTables(group)
        group.Colors(2).C(1).A(0) = 90
        Assert.Equal(0, group.Colors(5).C(1).A(0))
    End Sub

End Class
