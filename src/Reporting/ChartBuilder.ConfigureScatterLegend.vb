' Configures how scatter-plot series show data labels and builds a manually populated legend for
' the plot's groups. ConfigureScatterDataLabels takes the series colour from the symbol's solid
' fill and hands off to ConfigureDataLabelStyle, which sets the label's visibility, text style,
' frame, vertical alignment and number format, and replaces the chart-wide label layout.
' ConfigureScatterLegend either hides the legend and stops, or sets its placement, padding,
' header, footer, border and fill. It then adds one item per shown group, in the order given by
' GroupOrder, and sets a single mark size for all items.
Imports Nevron
Imports Nevron.Chart
Imports Nevron.GraphicsCore
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module ChartBuilder
    ''' <summary>
    ''' Always passes Grade.Fair, so scatter labels always get the format read in the Fair branch of
    ''' ConfigureDataLabelStyle, whatever the plot settings.
    ''' </summary>
    Public Sub ConfigureScatterDataLabels(ByVal symbol As LegendStructures.SymbolStructure, ByVal scatterPlot As ScatterPlot3DModule.ScatterPlot3DType, ByRef series As NPointSeries, ByRef chart As NChart)
        'Format data labels for a series
        Dim labelColor As Color

        labelColor = symbol.Fill.SolidColor
        ConfigureDataLabelStyle(labelColor, scatterPlot.DataLabelOverrideColor, scatterPlot.DataLabelPosition, scatterPlot.FrameDataLabels, scatterPlot.DataLabel, Grade.Fair, series.DataLabelStyle, chart)

    End Sub

    ''' <summary>
    ''' The label is visible whenever labelText.Active is nonzero. labelPosition 0 to 3 picks the
    ''' alignment, and only 0 also lets the chart move labels. A labelPosition outside 0 to 3 leaves
    ''' verticalAlign at its enum default, and a grade other than Poor, Fair or Good leaves Format
    ''' unchanged.
    ''' </summary>
    Public Sub ConfigureDataLabelStyle(ByVal labelColor As Color, ByVal overrideColor As Integer, ByVal labelPosition As Integer, ByVal frameLabels As Integer, ByVal labelText As LegendStructures.TextLineStructure, ByVal labelGrade As Grade, ByRef labelStyle As NDataLabelStyle, ByRef chart As NChart)
        'Format data labels for a series
        'Can display the Y value, X value or (X,Y) and can be in the inside bottom, inside center, or inside top positions

        labelStyle.Visible = Not labelText.Active = 0

        ApplyTextLineStyle(labelText, labelStyle.TextStyle)

        Dim layoutSettings As NChartLabelLayoutSettings
        Dim verticalAlign As VertAlign
        Dim frameTransparency, frameWidth As Integer

        ' frameLabels 0 gives transparency 100 and width 0, so the white backplane and the frame
        ' vanish. Any other value gives an opaque white backplane with a 1-wide frame in the label
        ' colour.
        If frameLabels = 0 Then
            frameTransparency = 100
            frameWidth = 0
        Else
            frameTransparency = 0
            frameWidth = 1
        End If

        CreateStrokeStyle(labelColor, frameTransparency, frameWidth, _3DPatternChoice.Solid, labelStyle.ArrowStrokeStyle)

        CreateColorFill(Color.White, frameTransparency, labelStyle.TextStyle.BackplaneStyle.FillStyle)
        ' Transparency is fixed at 0 here, so whether this frame shows depends only on frameWidth.
        CreateFrameStyle(labelColor, 0, frameWidth, labelStyle.TextStyle.BackplaneStyle.StandardFrameStyle)

        ' Only when overrideColor is nonzero does the text take the series colour, keeping the
        ' text line's own transparency. Otherwise the fill set by ApplyTextLineStyle stays.
        If overrideColor <> 0 Then CreateColorFill(labelColor, labelText.Transparency, labelStyle.TextStyle.FillStyle)

        layoutSettings = New NChartLabelLayoutSettings()

        layoutSettings.MaxLayoutItems = 1000

        ' Adjustment starts off, and only the position-0 case below turns it on.
        layoutSettings.EnableLabelAdjustment = False

        Select Case labelPosition
            Case 1
                verticalAlign = VertAlign.Center
            Case 2
                verticalAlign = VertAlign.Top
            Case 3
                verticalAlign = VertAlign.Bottom
            Case 0
                verticalAlign = VertAlign.Center
                layoutSettings.EnableLabelAdjustment = True
        End Select

        labelStyle.VertAlign = verticalAlign
        ' LabelLayout belongs to the whole chart, so each call replaces it, and the series
        ' configured last decides the layout for every series.
        chart.LabelLayout = layoutSettings

        Select Case labelGrade
            Case Grade.Poor
                labelStyle.Format = StringTable.ReadString(570214) 'Y value
                Exit Select
            Case Grade.Fair
                labelStyle.Format = StringTable.ReadString(570229) 'X value
                Exit Select
            Case Grade.Good
                labelStyle.Format = StringTable.ReadString(570244) '(X,Y)
        End Select

    End Sub

    ' Passed ByRef: Mono will not pass a structure of 10,000 bytes or more by value.
    Public Sub ConfigureScatterLegend(ByRef parms As LegendStructures.SpInParmsType, ByVal numberOfGroups As Integer, ByVal symbolGroups As LegendStructures.SymbolGroupsStructure, ByVal legendSettings As LegendStructures.LegendType, ByRef seriesCollection As NSeriesCollection, ByRef legend As NLegend)
        'Adds the legend for a scatter plot
        Dim frameWidth As Integer
        Dim fillTransparency As Integer
        Dim groupIndex As Integer
        Dim groupNumber As Integer
        Dim legendItem As NLegendItemCellData
        Dim symbol As LegendStructures.SymbolStructure
        Dim pointSeries As NPointSeries
        Dim itemText As LegendStructures.TextLineStructure


        ' A hidden legend returns at once, leaving placement, borders, fill and items as they
        ' were.
        If legendSettings.ShowLegend Then
            legend.VisibilityMode = VisibilityMode.Auto
        Else
            legend.VisibilityMode = VisibilityMode.Hidden 'Don't display the legend
            Exit Sub
        End If

        ApplyLegendPlacement(numberOfGroups, legendSettings, legend)

        legend.Padding = CreateMargins(legendSettings.Margin(0), legendSettings.Margin(3), legendSettings.Margin(1), legendSettings.Margin(2)) 'left, bottom, top, right


        'Title
        ApplyTitleText(legendSettings.Label, legend.Header.Text, legend.Header.Inflate, legend.Header.TextStyle)
        'Footer
        ApplyTitleText(legendSettings.Label2, legend.Footer.Text, legend.Footer.Inflate, legend.Footer.TextStyle)

        'Legend frame
        If legendSettings.ShowFrame Then
            ' The selected frame group supplies the width only when the frame is shown. The same
            ' group still feeds the four border strokes below, just with width 0.
            frameWidth = legendSettings.Frame.Group(legendSettings.Frame.Grp).Style.Width
        Else
            frameWidth = 0
        End If

        CreateStrokeStyle(legendSettings.Frame.Group(legendSettings.Frame.Grp), frameWidth, legend.OuterLeftBorderStyle)
        CreateStrokeStyle(legendSettings.Frame.Group(legendSettings.Frame.Grp), frameWidth, legend.OuterTopBorderStyle)
        CreateStrokeStyle(legendSettings.Frame.Group(legendSettings.Frame.Grp), frameWidth, legend.OuterRightBorderStyle)
        CreateStrokeStyle(legendSettings.Frame.Group(legendSettings.Frame.Grp), frameWidth, legend.OuterBottomBorderStyle)
        ' Zero-width inner separators mean only the outer border lines are drawn.
        legend.HorizontalBorderStyle.Width = New NLength(0)
        legend.VerticalBorderStyle.Width = New NLength(0)
        'Legend fill
        If legendSettings.ShowFill Then
            ' With fill off, transparency 100 is used, the same value the label frame uses to hide
            ' itself.
            fillTransparency = legendSettings.Transparency
        Else
            fillTransparency = 100
        End If
        CreateColorFill(legendSettings.Fill.SolidColor, fillTransparency, legend.FillStyle)

        ' Manual mode means the legend shows only the items added in the loop below.
        legend.Mode = LegendMode.Manual

        'Build entries for the legend sub here
        If legendSettings.ShowGroupsInLegend = True Then
            For groupIndex = 1 To legendSettings.NumGLab
                groupNumber = legendSettings.GroupOrder(groupIndex)
                ' A group gets an item only if both show flags are set and its number does not
                ' exceed numberOfGroups. For example, GroupOrder(1) = 5 with numberOfGroups = 4 is
                ' skipped.
                If legendSettings.GroupLabels(groupNumber).Show <> 0 And legendSettings.GroupLabels(groupNumber).ShowGroup And groupNumber <= numberOfGroups Then 'If show this group is set true make a legend entry
                    legendItem = New NLegendItemCellData()

                    symbol = AxisHelper.FormatSymbol(groupNumber, symbolGroups)

                    itemText = New LegendStructures.TextLineStructure()
                    itemText.AllocateArrays()
                    ' CustomLabel 0 falls back to the group name passed in parms. Otherwise the
                    ' group's own label text is used.
                    If legendSettings.GroupLabels(groupNumber).CustomLabel = 0 Then
                        legendItem.Text = parms.GroupName(groupNumber)
                    Else
                        legendItem.Text = legendSettings.GroupLabels(groupNumber).TxT.Text
                    End If
                    If legendSettings.GroupLabels(groupNumber).CustomFont = 0 Then
                        ' Without a custom font, every group starts from group 0's text line. Its
                        ' colour then comes from GLabColorSource: 0 keeps the template colour, 1
                        ' uses the symbol's fill with the fill transparency, and 2 uses the
                        ' symbol's border colour with the border transparency.
                        itemText = CType(legendSettings.GroupLabels(0).TxT.Clone(), LegendStructures.TextLineStructure)

                        Select Case legendSettings.GLabColorSource
                            Case 0
                                itemText.Color = legendSettings.GroupLabels(0).TxT.Color
                            Case 1
                                itemText.Color = AxisScaling.GetFillArgb(symbol.Fill)
                                itemText.Transparency = symbol.FillTransparency
                            Case 2
                                itemText.Color = symbol.BorderColor.ToArgb()
                                itemText.Transparency = symbol.BorderColorTransparency
                        End Select
                    Else
                        itemText = CType(legendSettings.GroupLabels(groupNumber).TxT.Clone(), LegendStructures.TextLineStructure)
                    End If

                    ApplyTextLineStyle(itemText, legendItem.TextStyle)

                    ' GLabSymDisplayType 2 shows text only. Other values build a scratch point
                    ' series purely to derive the mark's fill and border styles from the symbol.
                    If legendSettings.GLabSymDisplayType <> 2 Then
                        pointSeries = New NPointSeries()

                        ApplySymbolStyle(symbol, pointSeries)

                        ' Scales the series size by group 0's SymbolSize percentage. For example,
                        ' a size of 10 with SymbolSize 50 becomes 5, expressed as a parent
                        ' percentage.
                        pointSeries.Size = New NLength(CSng(pointSeries.Size.Value * (legendSettings.GroupLabels(0).SymbolSize / 100)), NRelativeUnit.ParentPercentage)

                        ' Type 0 mirrors the point shape, mapping unlisted shapes to an ellipse,
                        ' and copies its border. Any other non-2 type draws a borderless
                        ' rectangle.
                        If legendSettings.GLabSymDisplayType = 0 Then
                            Select Case pointSeries.PointShape
                                Case PointShape.Sphere
                                    legendItem.MarkShape = LegendMarkShape.Ellipse
                                    Exit Select
                                Case PointShape.Bar
                                    legendItem.MarkShape = LegendMarkShape.Rectangle
                                    Exit Select
                                Case PointShape.Pyramid
                                    legendItem.MarkShape = LegendMarkShape.Triangle
                                    Exit Select
                                Case PointShape.InvertedPyramid
                                    legendItem.MarkShape = LegendMarkShape.InvertedTriangle
                                    Exit Select
                                Case Else
                                    legendItem.MarkShape = LegendMarkShape.Ellipse
                            End Select
                            legendItem.MarkBorderStyle = pointSeries.BorderStyle
                        Else
                            legendItem.MarkShape = LegendMarkShape.Rectangle
                            legendItem.MarkBorderStyle.Width = New NLength(0)
                        End If

                        legendItem.MarkFillStyle = pointSeries.FillStyle
                    Else
                        legendItem.MarkShape = LegendMarkShape.None
                    End If

                    ' A zero-width mark line keeps a line from being drawn through any item's
                    ' mark.
                    legendItem.MarkLineStyle.Width = New NLength(0)

                    'Finally, add a legend item to the labels collection:
                    Dim g1 As Integer = legend.Data.Items.Add(legendItem)
                End If
            Next groupIndex

            ' A single mark size applies to every item. Relative mode uses a base of 8 points, so
            ' SymbolSize 150 gives 12 points square. Absolute mode uses group 0's font size, so
            ' size 10 with SymbolSize 80 gives 8 points. Any other value leaves MarkSize
            ' unchanged.
            If legendSettings.GLabUseActualSymSize = 0 Then 'if using relative symbol size
                legend.Data.MarkSize = New NSizeL(New NLength(CSng(8 * (legendSettings.GroupLabels(0).SymbolSize / 100)), NGraphicsUnit.Point), New NLength(CSng(8 * (legendSettings.GroupLabels(0).SymbolSize / 100)), NGraphicsUnit.Point))
            ElseIf legendSettings.GLabUseActualSymSize = 1 Then 'if using absolute symbol size
                legend.Data.MarkSize = New NSizeL(New NLength(CSng(legendSettings.GroupLabels(0).TxT.Font.Size * (legendSettings.GroupLabels(0).SymbolSize / 100)), NGraphicsUnit.Point), New NLength(CSng(legendSettings.GroupLabels(0).TxT.Font.Size * (legendSettings.GroupLabels(0).SymbolSize / 100)), NGraphicsUnit.Point))
            End If

        End If

    End Sub
End Module
End Namespace
