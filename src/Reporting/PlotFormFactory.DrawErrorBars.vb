' Composes the legend and detail captions for a scatter plot's error bars, and draws the raw data
' values of each group as symbols on the canvas. BuildErrorBarLabels takes every fixed fragment
' from StringTable and chooses its wording by input type, error bar kind and errorBar.Direction.
' DrawErrorBars checks each value against an axis reference range before mapping it to canvas
' coordinates through that axis's intercept and slope, so out-of-range values are skipped, not
' clipped. The two methods share no state and neither calls the other.
Namespace Reporting
Partial Module PlotFormFactory

#Region "ProcedureText"
    ''' <summary>
    ''' legendText is both input and output: for Summary data it carries the user's text, which is
    ''' rewritten in place. Some paths leave a caption untouched. UserNone keeps detailText,
    ''' PanelFrmNoData keeps both for user types, and the non-summary clear path resets only
    ''' legendText. Callers must therefore not rely on either caption being reset.
    ''' </summary>
    Private Sub BuildErrorBarLabels(ByVal inputType As ZENDEZO.Enums._ProcDataInputType, _
        ByVal errorBarType As ZENDEZO.Enums._ErrorBarType, _
        ByVal hasStatistics As Boolean, _
        ByVal multiplier As Double, _
        ByVal confidenceLevel As Double, _
        ByVal firstPercentile As Double, _
        ByVal secondPercentile As Double, _
        ByVal errorBar As LegendStructures.ScatErrorBarStructure, _
        ByVal initType As ZENDEZO.Enums._GraphicsInitType, _
        ByRef legendText As String, _
        ByRef detailText As String)
        Dim directionText As String

        ' Direction values 0, 1 and 2 each pick their own prefix. Any other value leaves
        ' directionText Nothing, which VB string concatenation treats as empty.
        Select Case errorBar.Direction
            Case 2
                directionText = StringTable.ReadString(565364)
            Case 0
                directionText = StringTable.ReadString(293499)
            Case 1
                directionText = StringTable.ReadString(1753)
        End Select

        ' Summary input builds captions from text the user typed. Every other input type builds
        ' them from computed statistics, and only when hasStatistics is true.
        If inputType = ZENDEZO.Enums._ProcDataInputType.Summary Then
            If errorBar.ShowErrorBars = 1 Then
                Select Case errorBarType
                    Case ZENDEZO.Enums._ErrorBarType.UserNone
                        legendText = ""
                    Case ZENDEZO.Enums._ErrorBarType.UserDelta
                        ' Exit Select here leaves both captions exactly as passed in.
                        If initType = ZENDEZO.Enums._GraphicsInitType.PanelFrmNoData Then
                            Exit Select
                        End If
                        ' The direction prefix is added only to non-empty user text, so an empty
                        ' delta text gives empty captions.
                        If legendText <> "" Then
                            legendText = (directionText + legendText)
                        End If
                        detailText = legendText
                    Case ZENDEZO.Enums._ErrorBarType.UserBounds
                        If initType <> ZENDEZO.Enums._GraphicsInitType.PanelFrmNoData Then
                            ' A one-element array is passed to the splitter. It is then resized to
                            ' exactly three, so parts(1) and parts(2) can always be read below.
                            ' Slots added by ReDim Preserve are Nothing, and VB's <> treats
                            ' Nothing as equal to "". So a split that fills only parts(0) and
                            ' parts(1) makes direction 2 take the single-bound branch.
                            Dim parts As String() = New String((1) - 1) {}
                            Dim boundsText As String = legendText

                            Dim partCount As Integer = SeriesModule.SplitByAnyChar(boundsText, StringTable.ReadString(565371), parts)
                            ' The joined form with the separator replaced is used only when
                            ' direction 2 has both bounds present.
                            boundsText = Replace(boundsText, StringTable.ReadString(565371), Values.PrimaryText + StringTable.ReadString(50523))
                            ReDim Preserve parts(3 - 1)

                            ' Bounds follow the same pattern as percentiles below. Direction 2 may
                            ' show both, 0 shows only parts(2) and 1 shows only parts(1).
                            Select Case errorBar.Direction
                                Case 2
                                    If ((parts(1) <> "") And (parts(2) <> "")) Then
                                        detailText = boundsText
                                    ElseIf (parts(1) <> "") Then
                                        detailText = (StringTable.ReadString(565374) + parts(1))
                                    ElseIf (parts(2) <> "") Then
                                        detailText = (StringTable.ReadString(565391) + parts(2))
                                    End If
                                Case 0
                                    detailText = If((parts(2) <> ""), (StringTable.ReadString(565391) + parts(2)), "")
                                Case 1
                                    detailText = If((parts(1) <> ""), (StringTable.ReadString(565374) + parts(1)), "")
                            End Select

                            ' A non-empty detail is wrapped in fixed fragments. The legend takes a
                            ' prefixed copy of it only if the user's legend text was non-empty. An
                            ' empty detail clears the legend.
                            If detailText <> "" Then
                                detailText = (StringTable.ReadString(49839) + detailText + StringTable.ReadString(37224))

                                If legendText <> "" Then
                                    legendText = (StringTable.ReadString(565408) + detailText)
                                End If
                            Else
                                legendText = ""
                            End If
                        End If
                End Select
            Else
                ' ShowErrorBars values other than 1 hide the bars, so both captions are blanked.
                legendText = ""
                detailText = ""
            End If
        Else
            ' Both conditions are needed: bars switched on (ShowErrorBars = 1) and statistics
            ' available.
            If ((errorBar.ShowErrorBars = 1) And hasStatistics) Then

                Select Case errorBarType
                    Case ZENDEZO.Enums._ErrorBarType.SD
                        ' The multiplier appears only when it differs from 1. With multiplier 2
                        ' the text is the direction prefix, then "2" and a joining fragment, then
                        ' the SD fragment. With 1 it is the prefix and the SD fragment alone. CStr
                        ' formats with the current culture, so 1.5 may render with a comma.
                        legendText = directionText + If(multiplier <> CDbl(1), (CStr(multiplier) + StringTable.ReadString(195739)), "") + StringTable.ReadString(291203)
                        detailText = legendText
                    Case ZENDEZO.Enums._ErrorBarType.SE
                        legendText = (directionText + If(multiplier <> CDbl(1), (CStr(multiplier) + StringTable.ReadString(195739)), "") + StringTable.ReadString(423047))
                        detailText = legendText
                    ' CI, Range and Percentiles all build detailText first, then prefix the same
                    ' leading fragment to form legendText. For them, unlike SD and SE, the legend
                    ' is not a plain copy of the detail.
                    Case ZENDEZO.Enums._ErrorBarType.CI
                        Select Case errorBar.Direction
                            Case 2
                                detailText = (StringTable.ReadString(50523) + CStr(confidenceLevel) + StringTable.ReadString(565461))
                            Case 0
                                detailText = (StringTable.ReadString(565470) + CStr(confidenceLevel) + StringTable.ReadString(565485))
                            Case 1
                                detailText = (StringTable.ReadString(565508) + CStr(confidenceLevel) + StringTable.ReadString(565485))
                        End Select
                        legendText = (StringTable.ReadString(565523) + detailText)
                    Case ZENDEZO.Enums._ErrorBarType.Range
                        Select Case errorBar.Direction
                            Case 2
                                detailText = StringTable.ReadString(565534)
                            Case 0
                                detailText = StringTable.ReadString(565557)
                            Case 1
                                detailText = StringTable.ReadString(565594)
                        End Select

                        legendText = (StringTable.ReadString(565523) + detailText)
                    Case ZENDEZO.Enums._ErrorBarType.Percentiles

                        ' Direction 2 shows both percentiles, 0 only secondPercentile and 1 only
                        ' firstPercentile.
                        Select Case errorBar.Direction
                            Case 2
                                detailText = (StringTable.ReadString(50523) + CStr(firstPercentile) + StringTable.ReadString(565631) + CStr(secondPercentile) + StringTable.ReadString(565644))
                            Case 0
                                detailText = (StringTable.ReadString(50523) + CStr(secondPercentile) + StringTable.ReadString(565644))
                            Case 1
                                detailText = (StringTable.ReadString(50523) + CStr(firstPercentile) + StringTable.ReadString(565644))
                        End Select
                        legendText = (StringTable.ReadString(565523) + detailText)
                End Select
            Else
                ' Only legendText is cleared here. detailText keeps whatever the caller passed.
                legendText = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Groups are read from plotArray(1) through plotArray(count), and the ErrX/ErrY values from
    ''' index 1 upward. Input types other than the three handled below draw nothing. Throughout, X
    ''' values are range-checked against Axis(3) but mapped with Axis(2)'s intercept and slope,
    ''' while Y uses Axis(0) for both.
    ''' </summary>
    Private Sub DrawErrorBars(ByVal inputType As ZENDEZO.Enums._ProcDataInputType, _
      ByVal count As Integer, _
      ByRef plotArray As LegendStructures.PlotArrayType(), _
      ByRef plot As LegendStructures.ScatterPlotType, _
      ByRef canvas As Graphics)
        Dim xPos As Single
        Dim yPos As Single
        Dim xValue As Double
        Dim yValue As Double

        Select Case inputType
            ' Each group has one X in ErrX.Vals(1) and many Y values. An out-of-range X skips the
            ' whole group; otherwise each Y is checked and drawn on its own.
            Case ZENDEZO.Enums._ProcDataInputType.RawDataYMultX1

                For groupIndex As Integer = 1 To count
                    xValue = plotArray(groupIndex).ErrX.Vals(1)
                    If GeometryMath.InRange(xValue, plot.Axis(3).Ref.Minimum, plot.Axis(3).Ref.Maximum) Then

                        For valueIndex As Integer = 1 To CInt(plotArray(groupIndex).ErrY.N)
                            yValue = plotArray(groupIndex).ErrY.Vals(valueIndex)
                            If GeometryMath.InRange(yValue, plot.Axis(0).Ref.Minimum, plot.Axis(0).Ref.Maximum) Then
                                xPos = ChartRenderer2.LinearValue(xValue, xValue, plot.Axis(2).Intercept, plot.Axis(2).Slope)
                                yPos = ChartRenderer2.LinearValue(yValue, yValue, plot.Axis(0).Intercept, plot.Axis(0).Slope)
                                ' The symbol is chosen per group from GroupActual, so all values
                                ' in one group share a symbol.
                                AxisHelper.DrawSymbol(AxisHelper.FormatSymbol(plotArray(groupIndex).GroupActual, plot.RawDataSymbols, AxisHelper.ToFillGroups(plot.Symbols)), xPos, yPos, 100, canvas)
                            End If
                        Next
                    End If
                Next
            ' This is the mirror case: one Y per group in ErrY.Vals(1), many X values.
            Case ZENDEZO.Enums._ProcDataInputType.RawDataY1XMult

                For groupIndex As Integer = 1 To count
                    yValue = plotArray(groupIndex).ErrY.Vals(1)
                    If GeometryMath.InRange(yValue, plot.Axis(0).Ref.Minimum, plot.Axis(0).Ref.Maximum) Then

                        For valueIndex As Integer = 1 To CInt(plotArray(groupIndex).ErrX.N)
                            xValue = plotArray(groupIndex).ErrX.Vals(valueIndex)
                            If GeometryMath.InRange(xValue, plot.Axis(3).Ref.Minimum, plot.Axis(3).Ref.Maximum) Then
                                xPos = ChartRenderer2.LinearValue(xValue, xValue, plot.Axis(2).Intercept, plot.Axis(2).Slope)
                                yPos = ChartRenderer2.LinearValue(yValue, yValue, plot.Axis(0).Intercept, plot.Axis(0).Slope)
                                AxisHelper.DrawSymbol(AxisHelper.FormatSymbol(plotArray(groupIndex).GroupActual, plot.RawDataSymbols, AxisHelper.ToFillGroups(plot.Symbols)), xPos, yPos, 100, canvas)
                            End If
                        Next
                    End If
                Next
            ' X and Y come from paired lists here, so RawDataLoc decides whether they are drawn as
            ' points or as separate spreads.
            Case ZENDEZO.Enums._ProcDataInputType.RawDataSubject, ZENDEZO.Enums._ProcDataInputType.RawDataYXMult
                Dim inRange As Boolean
                If plot.YErrBar.RawDataLoc = 0 Then

                    For groupIndex As Integer = 1 To count
                        ' Values are paired by index up to the shorter list. With five X and three
                        ' Y values, three points are drawn and the last two X values are ignored.
                        Dim pointCount As Integer = SpecialFunctions.MinInt(CInt(plotArray(groupIndex).ErrX.N), CInt(plotArray(groupIndex).ErrY.N))

                        For pointIndex As Integer = 1 To pointCount
                            inRange = True
                            xValue = plotArray(groupIndex).ErrX.Vals(pointIndex)
                            yValue = plotArray(groupIndex).ErrY.Vals(pointIndex)
                            ' A point is drawn only if both coordinates are in range, so either
                            ' check alone can drop it.
                            If Not GeometryMath.InRange(xValue, plot.Axis(3).Ref.Minimum, plot.Axis(3).Ref.Maximum) Then
                                inRange = False
                            End If
                            If Not GeometryMath.InRange(yValue, plot.Axis(0).Ref.Minimum, plot.Axis(0).Ref.Maximum) Then
                                inRange = False
                            End If

                            If inRange Then
                                xPos = ChartRenderer2.LinearValue(xValue, xValue, plot.Axis(2).Intercept, plot.Axis(2).Slope)
                                yPos = ChartRenderer2.LinearValue(yValue, yValue, plot.Axis(0).Intercept, plot.Axis(0).Slope)
                                AxisHelper.DrawSymbol(AxisHelper.FormatSymbol(plotArray(groupIndex).GroupActual, plot.RawDataSymbols, AxisHelper.ToFillGroups(plot.Symbols)), xPos, yPos, 100, canvas)
                            End If

                        Next
                    Next
                Else
                    ' RawDataLoc 1 or 2 spreads the Y values at the group's own X. RawDataLoc 1 or
                    ' 3 spreads the X values at the group's own Y, so 1 draws both. Any other
                    ' nonzero value draws nothing. A list is drawn only if it holds more than one
                    ' value.
                    For groupIndex As Integer = 1 To count
                        If ((plot.YErrBar.RawDataLoc = 1) Or (plot.YErrBar.RawDataLoc = 2)) AndAlso plotArray(groupIndex).ErrY.N > 1 Then

                            For valueIndex As Integer = 1 To CInt(plotArray(groupIndex).ErrY.N)
                                inRange = True
                                If Not GeometryMath.InRange(CDbl(plotArray(groupIndex).X), plot.Axis(3).Ref.Minimum, plot.Axis(3).Ref.Maximum) Then
                                    inRange = False
                                End If
                                If Not GeometryMath.InRange(plotArray(groupIndex).ErrY.Vals(valueIndex), plot.Axis(0).Ref.Minimum, plot.Axis(0).Ref.Maximum) Then
                                    inRange = False
                                End If

                                If inRange Then
                                    xPos = ChartRenderer2.LinearValue(CDbl(plotArray(groupIndex).X), CDbl(plotArray(groupIndex).X), plot.Axis(2).Intercept, plot.Axis(2).Slope)
                                    yPos = ChartRenderer2.LinearValue(plotArray(groupIndex).ErrY.Vals(valueIndex), plotArray(groupIndex).ErrY.Vals(valueIndex), plot.Axis(0).Intercept, plot.Axis(0).Slope)
                                    AxisHelper.DrawSymbol(AxisHelper.FormatSymbol(plotArray(groupIndex).GroupActual, plot.RawDataSymbols, AxisHelper.ToFillGroups(plot.Symbols)), xPos, yPos, 100, canvas)
                                End If
                            Next
                        End If

                        ' This mirrors the Y branch. Each X value is tested, and the group's
                        ' single Y is rechecked against Axis(0) on every iteration.
                        If ((plot.YErrBar.RawDataLoc = 1) Or (plot.YErrBar.RawDataLoc = 3)) AndAlso plotArray(groupIndex).ErrX.N > 1 Then

                            For valueIndex As Integer = 1 To CInt(plotArray(groupIndex).ErrX.N)
                                inRange = True

                                If Not GeometryMath.InRange(plotArray(groupIndex).ErrX.Vals(valueIndex), plot.Axis(3).Ref.Minimum, plot.Axis(3).Ref.Maximum) Then
                                    inRange = False
                                End If
                                If Not GeometryMath.InRange(CDbl(plotArray(groupIndex).Y), plot.Axis(0).Ref.Minimum, plot.Axis(0).Ref.Maximum) Then
                                    inRange = False
                                End If

                                If inRange Then
                                    xPos = ChartRenderer2.LinearValue(plotArray(groupIndex).ErrX.Vals(valueIndex), plotArray(groupIndex).ErrX.Vals(valueIndex), plot.Axis(2).Intercept, plot.Axis(2).Slope)
                                    yPos = ChartRenderer2.LinearValue(CDbl(plotArray(groupIndex).Y), CDbl(plotArray(groupIndex).Y), plot.Axis(0).Intercept, plot.Axis(0).Slope)
                                    AxisHelper.DrawSymbol(AxisHelper.FormatSymbol(plotArray(groupIndex).GroupActual, plot.RawDataSymbols, AxisHelper.ToFillGroups(plot.Symbols)), xPos, yPos, 100, canvas)
                                End If
                            Next
                        End If

                    Next
                End If

        End Select
    End Sub
#End Region

End Module
End Namespace
