' Fills in a plot description's display and data defaults from its PlotType. One enumeration value
' decides grouping, legend, series counts, data category, symbol flags, reference lines, axis
' bounds and number formats. The single method is a chain of independent Select Case blocks over
' PlotType, each writing one field or a small cluster of fields. Only MaxDataIndex reads a value
' set earlier in the same call. PlotType must be assigned before the call, and later per-field
' changes must come after it, because the call overwrites every field it touches.
Namespace Reporting
Partial Module KMPlotFileModule
    Partial Structure KMPlotType
        Implements ICloneable

        ''' <summary>
        ''' Calling this again with an unchanged PlotType gives the same result for every field it
        ''' assigns. Branches that skip a field, such as the DataType switch without a Case Else or
        ''' the False reference-line cases that leave RefLineSingleValue alone, keep whatever that
        ''' field held before the call.
        ''' </summary>
        Friend Sub ApplyPlotType()
            Select Case PlotType
                Case PlotKind.ReferenceLine,
                    PlotKind.StepLine,
                    PlotKind.AtRiskItems,
                    PlotKind.PValueText,
                    PlotKind.MedianMarker,
                    PlotKind.ZoomElement,
                    PlotKind.CaptionElement,
                    PlotKind.AnnotationElement
                    ' These eight kinds are treated as a single series with no legend, and both
                    ' data indexes are set to 1.
                    Has1Group = True
                    HasLegend = False
                    NumPlotLinesDisplayed = 1
                    MaxDataIndex = 1
                    DataSymIndex = 1
                Case PlotKind.LegendBox,
                    PlotKind.ScaleElement
                    ' LegendBox and ScaleElement are also single-series with no legend; they
                    ' differ from the group above only in setting MaxDataIndex and DataSymIndex to
                    ' 2.
                    Has1Group = True
                    HasLegend = False
                    NumPlotLinesDisplayed = 1
                    MaxDataIndex = 2
                    DataSymIndex = 2
                Case Else
                    ' Every other kind is multi-group with a legend and DataSymIndex 1, and its
                    ' displayed line count comes from the nested Select.
                    Has1Group = False
                    HasLegend = True
                    DataSymIndex = 1
                    ' The outer cases above already take ReferenceLine, StepLine, LegendBox,
                    ' AtRiskItems, PValueText, MedianMarker, ScaleElement, ZoomElement,
                    ' CaptionElement and AnnotationElement, so only the remaining kinds arrive
                    ' here.
                    Select Case PlotType
                        Case PlotKind.NoElement,
                            PlotKind.HeaderText,
                            PlotKind.FooterText,
                            PlotKind.LeftLabel,
                            PlotKind.RightLabel,
                            PlotKind.TopLabel,
                            PlotKind.BottomLabel,
                            PlotKind.XAxisLine,
                            PlotKind.YAxisLine,
                            PlotKind.PlotArea,
                            PlotKind.DataPoints,
                            PlotKind.CensorMarks,
                            PlotKind.BorderElement,
                            PlotKind.ShadingElement,
                            PlotKind.HighlightElement
                            ' Kinds in this list show one line. The next case and Case Else both
                            ' give 2, so SurvivalCurve, for example, or ConfidenceBand, which
                            ' falls to Case Else, ends with NumPlotLinesDisplayed = 2.
                            NumPlotLinesDisplayed = 1
                        Case PlotKind.XTickMarks,
                            PlotKind.XGridLines,
                            PlotKind.YGridLines,
                            PlotKind.SurvivalCurve,
                            PlotKind.ReferenceLine,
                            PlotKind.StepLine,
                            PlotKind.LegendBox,
                            PlotKind.AtRiskItems,
                            PlotKind.PValueText,
                            PlotKind.MedianMarker,
                            PlotKind.ScaleElement,
                            PlotKind.ZoomElement,
                            PlotKind.CaptionElement
                            NumPlotLinesDisplayed = 2
                        Case Else
                            NumPlotLinesDisplayed = 2
                    End Select
                    ' In this branch MaxDataIndex follows the line count: XGridLines gives 2 and
                    ' 2, while PlotArea gives 1 and 1.
                    MaxDataIndex = NumPlotLinesDisplayed
            End Select

            ' The flag is cleared first because only the first three DataType branches set it to
            ' True; every other kind ends with HasAtRiskTable False.
            HasAtRiskTable = False

            ' This switch has no Case Else, so a kind missing from every list keeps the DataType
            ' it had before the call.
            Select Case PlotType
                Case PlotKind.NoElement,
                    PlotKind.RightLabel,
                    PlotKind.TopLabel,
                    PlotKind.XTickMarks,
                    PlotKind.YTickMarks,
                    PlotKind.XAxisLine,
                    PlotKind.DataPoints,
                    PlotKind.SurvivalCurve

                    DataType = DataKind.Empty 'at-risk numbers
                    HasAtRiskTable = True

                ' LeftLabel is the only kind given Grid, but like the groups on either side it
                ' gets an at-risk table.
                Case PlotKind.LeftLabel

                    DataType = DataKind.Grid

                    HasAtRiskTable = True
                Case PlotKind.HeaderText,
                    PlotKind.BottomLabel,
                    PlotKind.XGridLines,
                    PlotKind.YAxisLine,
                    PlotKind.CensorMarks

                    DataType = DataKind.Frame

                    HasAtRiskTable = True
                ' No branch from here on sets HasAtRiskTable, so these kinds and all the following
                ' ones keep the False assigned before the switch.
                Case PlotKind.FooterText,
                    PlotKind.YGridLines,
                    PlotKind.PlotArea
                    DataType = DataKind.Axes
                Case PlotKind.ConfidenceBand,
                    PlotKind.ShadingElement

                    DataType = DataKind.Background
                Case PlotKind.HighlightElement

                    DataType = DataKind.MainFill
                Case PlotKind.ReferenceLine
                    DataType = DataKind.Interior
                Case PlotKind.StepLine,
                    PlotKind.MedianMarker,
                    PlotKind.CaptionElement
                    DataType = DataKind.Legend2
                Case PlotKind.AtRiskItems,
                    PlotKind.AnnotationElement
                    DataType = DataKind.Title
                Case PlotKind.LegendBox
                    DataType = DataKind.Labels
                Case PlotKind.PValueText
                    DataType = DataKind.Ticks
                Case PlotKind.ZoomElement
                    DataType = DataKind.FitLine
                Case PlotKind.ScaleElement
                    DataType = DataKind.DoubleLine
                Case PlotKind.BorderElement
                    DataType = DataKind.ConfidenceBand
            End Select

            ' Every kind that gets HasCensorSyms True here also appears in the HasDataSyms and
            ' HasRefLines lists below.
            Select Case PlotType
                Case PlotKind.NoElement,
                    PlotKind.HeaderText,
                    PlotKind.LeftLabel,
                    PlotKind.RightLabel,
                    PlotKind.YTickMarks,
                    PlotKind.XGridLines,
                    PlotKind.DataPoints,
                    PlotKind.CensorMarks,
                    PlotKind.SurvivalCurve,
                    PlotKind.BorderElement
                    HasCensorSyms = True
                Case Else
                    HasCensorSyms = False
            End Select

            ' Kinds left out of this list, such as TopLabel, XAxisLine, PlotArea and
            ' ReferenceLine, fall to Case Else and show no data symbols.
            Select Case PlotType
                Case PlotKind.NoElement,
                    PlotKind.HeaderText,
                    PlotKind.LeftLabel,
                    PlotKind.RightLabel,
                    PlotKind.YTickMarks,
                    PlotKind.XGridLines,
                    PlotKind.DataPoints,
                    PlotKind.CensorMarks,
                    PlotKind.SurvivalCurve,
                    PlotKind.ConfidenceBand,
                    PlotKind.StepLine,
                    PlotKind.LegendBox,
                    PlotKind.AtRiskItems,
                    PlotKind.PValueText,
                    PlotKind.MedianMarker,
                    PlotKind.ScaleElement,
                    PlotKind.ZoomElement,
                    PlotKind.CaptionElement,
                    PlotKind.BorderElement,
                    PlotKind.ShadingElement,
                    PlotKind.HighlightElement,
                    PlotKind.AnnotationElement
                    HasDataSyms = True
                Case Else
                    HasDataSyms = False
            End Select

            ' HasRefLines is on for the censor-symbol kinds plus TopLabel, BottomLabel,
            ' XTickMarks, XAxisLine and YAxisLine. It is separate from the single reference line
            ' set further down.
            Select Case PlotType
                Case PlotKind.NoElement,
                    PlotKind.HeaderText,
                    PlotKind.LeftLabel,
                    PlotKind.RightLabel,
                    PlotKind.TopLabel,
                    PlotKind.BottomLabel,
                    PlotKind.XTickMarks,
                    PlotKind.YTickMarks,
                    PlotKind.XGridLines,
                    PlotKind.XAxisLine,
                    PlotKind.YAxisLine,
                    PlotKind.DataPoints,
                    PlotKind.CensorMarks,
                    PlotKind.SurvivalCurve,
                    PlotKind.BorderElement
                    HasRefLines = True
                Case Else
                    HasRefLines = False
            End Select


            ' Every branch writes all four DataBounds members and both number formats, so no bound
            ' survives from an earlier call. A bound gets a fixed number only where a branch lists
            ' one; otherwise it gets -1.7E+308, the value Case Else uses for all four.
            ' SurvivalCurve, for example, gets Y from 0 to 1 with a percentage Y format, and X
            ' from 0 with XMax at -1.7E+308.
            Select Case PlotType
                Case PlotKind.NoElement,
                    PlotKind.LeftLabel,
                    PlotKind.RightLabel,
                    PlotKind.TopLabel,
                    PlotKind.XTickMarks,
                    PlotKind.YTickMarks,
                    PlotKind.XAxisLine,
                    PlotKind.DataPoints,
                    PlotKind.SurvivalCurve,
                    PlotKind.BorderElement
                    DataBounds.YMin = 0
                    DataBounds.YMax = 1
                    DataBounds.XMin = 0
                    DataBounds.XMax = -1.7E+308
                    YNumFormat = ZENDEZO.Enums._NumFormatCategory.Percentage
                    XNumFormat = ZENDEZO.Enums._NumFormatCategory.Number
                Case PlotKind.HeaderText,
                    PlotKind.FooterText,
                    PlotKind.BottomLabel,
                    PlotKind.XGridLines,
                    PlotKind.YGridLines,
                    PlotKind.YAxisLine,
                    PlotKind.PlotArea,
                    PlotKind.CensorMarks,
                    PlotKind.PValueText
                    DataBounds.YMin = 0
                    DataBounds.YMax = -1.7E+308
                    DataBounds.XMin = 0
                    DataBounds.XMax = -1.7E+308
                    YNumFormat = ZENDEZO.Enums._NumFormatCategory.Number
                    XNumFormat = ZENDEZO.Enums._NumFormatCategory.Number
                ' These three are the only kinds with both axes fixed at 0 to 1 and both formats
                ' set to percentages.
                Case PlotKind.ConfidenceBand,
                    PlotKind.ShadingElement,
                    PlotKind.HighlightElement
                    DataBounds.YMin = 0
                    DataBounds.YMax = 1
                    DataBounds.XMin = 0
                    DataBounds.XMax = 1
                    YNumFormat = ZENDEZO.Enums._NumFormatCategory.Percentage
                    XNumFormat = ZENDEZO.Enums._NumFormatCategory.Percentage
                ' StepLine and MedianMarker sit in separate cases with identical bodies. Each has
                ' Y fixed at -1 to 1 and both X bounds at -1.7E+308.
                Case PlotKind.StepLine
                    DataBounds.YMin = -1
                    DataBounds.YMax = 1
                    DataBounds.XMin = -1.7E+308
                    DataBounds.XMax = -1.7E+308
                    YNumFormat = ZENDEZO.Enums._NumFormatCategory.Number
                    XNumFormat = ZENDEZO.Enums._NumFormatCategory.Number
                Case PlotKind.MedianMarker
                    DataBounds.YMin = -1
                    DataBounds.YMax = 1
                    DataBounds.XMin = -1.7E+308
                    DataBounds.XMax = -1.7E+308
                    YNumFormat = ZENDEZO.Enums._NumFormatCategory.Number
                    XNumFormat = ZENDEZO.Enums._NumFormatCategory.Number
                Case Else
                    DataBounds.YMin = -1.7E+308
                    DataBounds.YMax = -1.7E+308
                    DataBounds.XMin = -1.7E+308
                    DataBounds.XMax = -1.7E+308
                    YNumFormat = ZENDEZO.Enums._NumFormatCategory.Number
                    XNumFormat = ZENDEZO.Enums._NumFormatCategory.Number
            End Select

            ' HasFitCI is True only for these four kinds; the explicit False case and Case Else
            ' give the same result.
            Select Case PlotType
                Case PlotKind.YTickMarks,
                    PlotKind.XGridLines,
                    PlotKind.YGridLines,
                    PlotKind.SurvivalCurve
                    HasFitCI = True
                Case PlotKind.XAxisLine,
                    PlotKind.PlotArea,
                    PlotKind.DataPoints,
                    PlotKind.CensorMarks
                    HasFitCI = False
                Case Else
                    HasFitCI = False
            End Select

            ' Titles for the single reference line come from ResourceStrings by numeric id, and
            ' the value varies by kind: ZoomElement sets it to 1, AnnotationElement to 25, and the
            ' others here to 0. In the two False branches RefLineSingleValue is not assigned, so
            ' it keeps its old value while the title is cleared.
            Select Case PlotType
                Case PlotKind.ConfidenceBand,
                    PlotKind.ShadingElement
                    HasRefLineSingle = True
                    RefLineSingleValue = 0
                    RefLineSingleTitle = ""
                Case PlotKind.StepLine,
                    PlotKind.MedianMarker
                    HasRefLineSingle = True
                    RefLineSingleValue = 0
                    RefLineSingleTitle = ResourceStrings.GetString(211399)
                Case PlotKind.ZoomElement
                    HasRefLineSingle = True
                    RefLineSingleValue = 1
                    RefLineSingleTitle = ResourceStrings.GetString(569457)
                Case PlotKind.CaptionElement
                    HasRefLineSingle = True
                    RefLineSingleValue = 0
                    RefLineSingleTitle = ResourceStrings.GetString(569476)
                Case PlotKind.AnnotationElement
                    HasRefLineSingle = True
                    RefLineSingleValue = 25
                    RefLineSingleTitle = ResourceStrings.GetString(90278)

                Case PlotKind.ReferenceLine,
                    PlotKind.LegendBox,
                    PlotKind.PValueText,
                    PlotKind.ScaleElement,
                    PlotKind.BorderElement,
                    PlotKind.HighlightElement
                    HasRefLineSingle = False
                    RefLineSingleTitle = ""
                Case Else
                    HasRefLineSingle = False
                    RefLineSingleTitle = ""
            End Select

            ' Main line fill defaults to on and is off only for StepLine, MedianMarker,
            ' ZoomElement and CaptionElement. These are four of the five kinds that received a
            ' titled single reference line above.
            Select Case PlotType
                Case PlotKind.StepLine,
                    PlotKind.MedianMarker,
                    PlotKind.ZoomElement,
                    PlotKind.CaptionElement
                    HasMainLineFill = False
                Case Else
                    HasMainLineFill = True
            End Select

            ' HasMainCI defaults to True, and these twelve kinds turn it off, ConfidenceBand among
            ' them.
            Select Case PlotType
                Case PlotKind.ConfidenceBand,
                    PlotKind.ReferenceLine,
                    PlotKind.StepLine,
                    PlotKind.AtRiskItems,
                    PlotKind.PValueText,
                    PlotKind.MedianMarker,
                    PlotKind.ScaleElement,
                    PlotKind.ZoomElement,
                    PlotKind.CaptionElement,
                    PlotKind.ShadingElement,
                    PlotKind.HighlightElement,
                    PlotKind.AnnotationElement
                    HasMainCI = False
                Case Else
                    HasMainCI = True
            End Select

            ' Small data symbols go to LegendBox and ScaleElement, the two kinds with DataSymIndex
            ' 2, and to ZoomElement, which keeps DataSymIndex 1.
            Select Case PlotType
                Case PlotKind.LegendBox,
                    PlotKind.ScaleElement,
                    PlotKind.ZoomElement
                    SmallDataSyms = True
                Case Else
                    SmallDataSyms = False
            End Select

            ' RescaleExData is False only for the three kinds whose bounds were fixed at 0 to 1 on
            ' both axes above.
            Select Case PlotType
                Case PlotKind.ConfidenceBand,
                    PlotKind.ShadingElement,
                    PlotKind.HighlightElement
                    RescaleExData = False
                Case Else
                    RescaleExData = True
            End Select

            ' All four kinds that display X as indexes come from the single-group branch of the
            ' first switch, where MaxDataIndex is 1.
            Select Case PlotType
                Case PlotKind.StepLine,
                    PlotKind.AtRiskItems,
                    PlotKind.MedianMarker,
                    PlotKind.AnnotationElement
                    XDisplayIndexes = True
                Case Else
                    XDisplayIndexes = False
            End Select

        End Sub

    End Structure

End Module
End Namespace
