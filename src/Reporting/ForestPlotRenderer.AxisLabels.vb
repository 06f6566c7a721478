' Works out the limits, tick labels and label sizes of forest plot axes, draws those labels, and
' draws the legend. ScaleAxisAndLabels sets axis.Ref.Minimum and Maximum from the data range and
' user limits, and for text axes also fills one label per plotted row. MeasureAxisLabels then
' builds the major and minor ticks and the label text, and records the largest label size in
' LabWidth and LabHeight. On log axes it reads the whole-number exponents that ScaleAxisAndLabels
' leaves in Minimum and Maximum. DrawAxisLabels reads RefLab, MajorCount and the label sizes, and
' places each label at TickInfo.MajorPositions, which none of these methods fills. All of this
' state passes between the methods through the ByRef AxisParmsType.
Namespace Reporting
Partial Module ForestPlotRenderer
    ''' <summary>
    ''' For scale 0 this builds one major tick and one label per plotted row. For every scale it
    ''' sets Minimum and Maximum either from user limits or from the data range, widened by
    ''' reference lines, reference points and listed tick values. The count argument must not exceed
    ''' the upper index of order, and each order entry must be a valid index into plotArray.
    ''' </summary>
    Public Sub ScaleAxisAndLabels(ByVal plotArray() As ForestPlotArrayType, ByVal count As Integer, ByRef axis As LegendStructures.AxisParmsType, ByVal inParms As LegendStructures.SpInParmsType, ByVal order() As Integer, ByVal useLastLabel As Boolean, ByVal lastLabel As String, ByRef gr As Graphics)

        Dim rounded, userLimits As Integer
        Dim logMax, logMin As Double
        Dim maxValue, minValue As Double
        ' userLimits records which limits the user gave: 1 for the minimum only, 2 for the maximum
        ' only, 3 for both. Only the log branch reads it.
        userLimits = 0
        maxValue = axis.Ref.DataMaxNice
        minValue = axis.Ref.DataMinNice
        ' NMajor and NMinor are zeroed before the Case 3 list read refills them. For scale 0,
        ' NMajor is set to count further down.
        axis.Ref.NMajor = 0
        axis.Ref.NMinor = 0
        ' A line value of -1.7E+308, or one equal to GlobalSettings.UpdateTimestampValue, is
        ' skipped, so only set lines widen the range. The same -1.7E+308 test gates the reference
        ' points here and MinPlot and MaxPlot below.
        If (axis.Ref.MaxLine <> -1.7E+308 And axis.Ref.MaxLine <> GlobalSettings.UpdateTimestampValue) Then
            maxValue = SpecialFunctions.Add(axis.Ref.DataMaxNice, axis.Ref.MaxLine)
        End If
        If (axis.Ref.MaxRefPt <> -1.7E+308) Then maxValue = SpecialFunctions.Add(maxValue, axis.Ref.MaxRefPt)
        If (axis.Ref.MinLine <> -1.7E+308 And axis.Ref.MinLine <> GlobalSettings.UpdateTimestampValue) Then
            minValue = SpecialFunctions.CountCombinations(axis.Ref.DataMinNice, axis.Ref.MinLine)
        End If
        If (axis.Ref.MinRefPt <> -1.7E+308) Then minValue = SpecialFunctions.CountCombinations(minValue, axis.Ref.MinRefPt)
        Select Case axis.Ref.MajorType
            Case 3
                ' For explicit tick lists, the values read into XMajor and XMinor also widen the
                ' range. These arrays are 1-based, so element 1 and element NMajor (or NMinor) are
                ' the two ends of each list.
                PlotDataImport.ReadPlotValues(axis.Ref.MajorList, axis.Ref.NMajor, axis.Ref.XMajor)
                PlotDataImport.ReadPlotValues(axis.Ref.MinorList, axis.Ref.NMinor, axis.Ref.XMinor)
                If (axis.Ref.NMajor > 0) Then
                    maxValue = SpecialFunctions.Add(maxValue, axis.Ref.XMajor(axis.Ref.NMajor))
                    minValue = SpecialFunctions.CountCombinations(minValue, axis.Ref.XMajor(1))
                End If
                If (axis.Ref.NMinor > 0) Then
                    maxValue = SpecialFunctions.Add(maxValue, axis.Ref.XMinor(axis.Ref.NMinor))
                    minValue = SpecialFunctions.CountCombinations(minValue, axis.Ref.XMinor(1))
                End If

        End Select
        Dim labelHeight, labelWidth As Single
        Select Case axis.Scale
            Case 0
                ' On a text scale the ticks sit at positions 1 to count, and each RefValue equals
                ' its index. MinorCount is 1, so there are no subdivisions. ReDim to NMajor leaves
                ' element 0 unused.
                axis.Ref.NMajor = count
                axis.Ref.MajorCount = axis.Ref.NMajor
                axis.Ref.MinorCount = 1
                ReDim axis.Ref.XMajor(axis.Ref.NMajor)
                ReDim axis.Ref.RefValue(axis.Ref.NMajor)
                ReDim axis.Ref.RefLab(axis.Ref.NMajor)
                axis.Ref.LabHeight = 0.0!
                axis.Ref.LabWidth = 0.0!
                For X = 1 To axis.Ref.NMajor
                    axis.Ref.XMajor(X) = X
                    axis.Ref.RefValue(X) = X
                    ' When useLastLabel is set, the final tick shows lastLabel instead of its row
                    ' text.
                    If X = axis.Ref.NMajor Then
                        If useLastLabel = True Then
                            axis.Ref.RefLab(axis.Ref.NMajor) = lastLabel
                        Else
                            axis.Ref.RefLab(X) = plotArray(order(X)).Text
                        End If
                    Else
                        axis.Ref.RefLab(X) = plotArray(order(X)).Text

                    End If
                    axis.Ref.Label.Text = axis.Ref.RefLab(X)

                    ' Measuring every label leaves LabWidth and LabHeight holding the largest
                    ' width and height across all rows.
                    ChartRenderer2.MeasureTextLine(axis.Ref.Label, labelWidth, labelHeight, gr)
                    If axis.Ref.LabWidth < labelWidth Then axis.Ref.LabWidth = labelWidth
                    If axis.Ref.LabHeight < labelHeight Then axis.Ref.LabHeight = labelHeight
                Next X
                ' With no user limits the range runs from 0 to count+1, which leaves one empty
                ' unit beyond the first and last rows. For example, count 5 gives 0 to 6.
                If axis.Ref.MinPlot = -1.7E+308 Then
                    axis.Ref.Minimum = 0.0#
                Else
                    axis.Ref.Minimum = axis.Ref.MinPlot
                    userLimits = 1
                End If
                If axis.Ref.MaxPlot = -1.7E+308 Then
                    axis.Ref.Maximum = axis.Ref.NMajor + 1
                Else
                    axis.Ref.Maximum = axis.Ref.MaxPlot
                    userLimits = userLimits + 2
                End If

            Case 1
                ' Scale 1 takes the widened data range directly, unless the user supplied MinPlot
                ' or MaxPlot.
                If axis.Ref.MinPlot = -1.7E+308 Then
                    axis.Ref.Minimum = minValue
                Else
                    axis.Ref.Minimum = axis.Ref.MinPlot
                    userLimits = 1
                End If
                If axis.Ref.MaxPlot = -1.7E+308 Then
                    axis.Ref.Maximum = maxValue
                Else
                    axis.Ref.Maximum = axis.Ref.MaxPlot
                    userLimits = userLimits + 2
                End If
            Case 2
                If axis.Ref.MinPlot = -1.7E+308 Then
                    axis.Ref.Minimum = minValue
                Else
                    axis.Ref.Minimum = axis.Ref.MinPlot
                    userLimits = 1
                End If
                If axis.Ref.MaxPlot = -1.7E+308 Then
                    axis.Ref.Maximum = maxValue
                Else
                    axis.Ref.Maximum = axis.Ref.MaxPlot
                    userLimits = userLimits + 2
                End If

                ' The base is LogBaseId plus 2, so LogBaseId 8 gives base 10 and LogBaseId 0 gives
                ' base 2.
                Dim logBase As Double
                logBase = axis.LogBaseId + 2
                ' Limits become whole exponents only when at least one of them came from the user;
                ' otherwise Minimum and Maximum keep the data values. When only the minimum was
                ' given (1), the data Maximum is raised to a power of the base. When only the
                ' maximum was given (2), the data Minimum is raised instead. When both were given
                ' (3), neither is raised.
                If userLimits > 0 Then
                    Select Case userLimits
                        Case 1
                            axis.Ref.Maximum = logBase ^ axis.Ref.Maximum
                        Case 2
                            axis.Ref.Minimum = logBase ^ axis.Ref.Minimum
                    End Select
                    ' A non-positive maximum has no logarithm, so the exponents fall back to -3 to
                    ' 0. A non-positive minimum is replaced by Maximum divided by base cubed,
                    ' which is three powers of the base below the maximum.
                    If axis.Ref.Maximum <= 0 Then
                        axis.Ref.Maximum = 0.0#
                        axis.Ref.Minimum = -3.0#
                    Else
                        If axis.Ref.Minimum <= 0 Then axis.Ref.Minimum = axis.Ref.Maximum / logBase ^ 3
                        logMax = SpecialFunctions.LogBase(axis.Ref.Maximum, logBase)
                        logMin = SpecialFunctions.LogBase(axis.Ref.Minimum, logBase)
                        ' The minimum is rounded down to a whole exponent because Int floors. A
                        ' logMin of -1.3 becomes -2, and 1.7 becomes 1.
                        If logMin < 0 Then
                            rounded = CInt(Int(logMin))
                        ElseIf logMin = 0 Then
                            rounded = 0
                        Else
                            rounded = CInt(Int(logMin))
                        End If
                        axis.Ref.Minimum = rounded
                        ' The maximum is rounded up. For a negative log, Fix(-0.5) gives 0. For a
                        ' positive log, Abs(Int(-logMax)) is the ceiling, so 2.398 gives 3. With
                        ' base 10, limits of 0.05 and 250 therefore become exponents -2 and 3.
                        If logMax < 0 Then
                            rounded = CInt(Fix(logMax))
                        ElseIf logMax = 0 Then
                            rounded = 0
                        Else
                            rounded = CInt(Math.Abs(Int(-logMax)))
                        End If
                        axis.Ref.Maximum = rounded
                    End If
                End If
        End Select
        ' The final limits of every scale type pass through CurveFitting.EnsureOrderedRange,
        ' including scale values that no case above matched.
        CurveFitting.EnsureOrderedRange(axis.Ref.Minimum, axis.Ref.Maximum)

    End Sub



    ''' <summary>
    ''' This fills tick positions and label text, then stores the largest label width and height. On
    ''' linear and text scales with Ref.Type 0, MajorType picks one of four AxisHelper routines,
    ''' each passed scaleValue. On the log scale, one label is made per whole exponent.
    ''' </summary>
    Friend Sub MeasureAxisLabels(ByRef axis As LegendStructures.AxisParmsType, ByRef gr As Graphics, Optional ByVal scaleValue As Double = 0)
        Dim savedSize As Single
        Dim labelHeight, labelWidth As Single
        Select Case axis.Scale
            Case 0, 1
                If axis.Ref.Type = 0 Then
                    Select Case axis.Ref.MajorType
                        Case 0
                            AxisHelper.SetMajorTicksAuto(scaleValue, axis)
                        Case 1
                            AxisHelper.SetMajorTicksByCount(scaleValue, axis)
                        Case 2
                            AxisHelper.SetMajorTicksByIncrement(scaleValue, axis)
                        Case 3
                            AxisHelper.SetMajorTicksFromList(scaleValue, axis)
                    End Select
                    ' With automatic minor ticks, fewer majors get more subdivisions: 2 gives 9, 3
                    ' gives 5, 4 to 7 give 4, 8 gives 2, and any other count gives 1. Minor types
                    ' 1 to 3 keep MinorCount as it was.
                    Select Case axis.Ref.MinorType
                        Case 0
                            Select Case axis.Ref.MajorCount
                                Case 2
                                    axis.Ref.MinorCount = 9
                                Case 3
                                    axis.Ref.MinorCount = 5
                                Case 4, 5
                                    axis.Ref.MinorCount = 4
                                Case 6, 7
                                    axis.Ref.MinorCount = 4
                                Case 8
                                    axis.Ref.MinorCount = 2
                                Case Else
                                    axis.Ref.MinorCount = 1
                            End Select
                        Case 1
                        Case 2
                        Case 3
                    End Select
                    axis.Ref.LabHeight = 0.0!
                    axis.Ref.LabWidth = 0.0!
                    ' Labels are measured over RefLab(1) to RefLab(MajorCount), so RefLab must
                    ' hold at least MajorCount entries.
                    For X = 1 To axis.Ref.MajorCount
                        axis.Ref.Label.Text = axis.Ref.RefLab(X)
                        ChartRenderer2.MeasureTextLine(axis.Ref.Label, labelWidth, labelHeight, gr)
                        If axis.Ref.LabWidth < labelWidth Then axis.Ref.LabWidth = labelWidth
                        If axis.Ref.LabHeight < labelHeight Then axis.Ref.LabHeight = labelHeight
                    Next X
                End If
                ' This step runs whatever Ref.Type is. Minor types 0 and 1 add computed minor
                ' ticks, type 3 uses the explicit list, and type 2 adds none.
                Select Case axis.Ref.MinorType
                    Case 0, 1
                        AxisScaling.AddMinorTicks(axis)
                    Case 2

                    Case 3
                        AxisScaling.SetExplicitMinorTicks(axis)
                End Select

            Case 2
                Dim exponentWidth As Single
                Dim power As Integer
                Dim labelText As String
                exponentWidth = 0.0!
                If axis.Ref.Type = 0 Then
                    ' Each whole exponent gets one major tick. A Minimum of -2 and a Maximum of 3
                    ' give MajorCount 6.
                    axis.Ref.MajorCount = CInt(axis.Ref.Maximum - axis.Ref.Minimum + 1)
                    axis.Ref.NumRefs = axis.Ref.MajorCount
                    ReDim axis.Ref.RefLab(axis.Ref.MajorCount)
                    ReDim axis.Ref.RefValue(axis.Ref.MajorCount)
                    Dim logBase As Double
                    logBase = axis.LogBaseId + 2
                    For X = 1 To axis.Ref.MajorCount
                        ' The power for tick X is Maximum-(MajorCount-X). That equals Minimum for
                        ' X=1 and rises by one per tick, so the example gives -2 to 3.
                        If X = axis.Ref.MajorCount Then
                            power = CInt(axis.Ref.Maximum)
                        Else
                            power = CInt(axis.Ref.Maximum - (axis.Ref.MajorCount - X))
                        End If
                        axis.Ref.RefValue(X) = power
                        ' LogFormat 0 writes the plain value of base^power; for example, 10 to the
                        ' power -2 prints 0.01. Powers of 300 or more use a string from
                        ' StringTable instead.
                        If axis.LogFormat = 0 Then
                            If power < 300 Then
                                labelText = Trim(CStr(logBase ^ power))
                            Else
                                labelText = StringTable.ReadString(565819)
                            End If
                        Else
                            ' Other formats join the base, a separator string and the power. Each
                            ' power is measured at half the font size, and the widest is kept in
                            ' exponentWidth. The font size is then restored, rounded by CInt.
                            axis.Ref.Label.Text = power.ToString
                            savedSize = axis.Ref.Label.Font.Size
                            axis.Ref.Label.Font.Size = CInt(axis.Ref.Label.Font.Size * 0.5)
                            ChartRenderer2.MeasureTextLine(axis.Ref.Label, labelWidth, labelHeight, gr)
                            axis.Ref.Label.Font.Size = CInt(savedSize)
                            If exponentWidth < labelWidth Then exponentWidth = labelWidth
                            labelText = logBase.ToString & StringTable.ReadString(392393) & power.ToString
                        End If
                        axis.Ref.RefLab(X) = labelText
                    Next X
                End If
                axis.Ref.LabHeight = 0.0!
                axis.Ref.LabWidth = 0.0!
                ' Plain labels use the largest measured label. Exponent labels take the base text
                ' width plus the widest exponent, with the height of the base text. exponentWidth
                ' is nonzero only when Ref.Type 0 rebuilt the labels above.
                If axis.LogFormat = 0 Then
                    For X = 1 To axis.Ref.MajorCount
                        axis.Ref.Label.Text = axis.Ref.RefLab(X)
                        ChartRenderer2.MeasureTextLine(axis.Ref.Label, labelWidth, labelHeight, gr)
                        If axis.Ref.LabWidth < labelWidth Then axis.Ref.LabWidth = labelWidth
                        If axis.Ref.LabHeight < labelHeight Then axis.Ref.LabHeight = labelHeight
                    Next X
                Else
                    Dim logBase As Double
                    logBase = axis.LogBaseId + 2
                    axis.Ref.Label.Text = logBase.ToString
                    ChartRenderer2.MeasureTextLine(axis.Ref.Label, labelWidth, labelHeight, gr)
                    axis.Ref.LabWidth = labelWidth + exponentWidth
                    axis.Ref.LabHeight = labelHeight
                End If
                AxisScaling.AddLogMinorTicks(axis)
        End Select
    End Sub
    ''' <summary>
    ''' Each non-empty RefLab entry is drawn at TickInfo.MajorPositions(X), moved away from the axis
    ''' by the label margin. Nothing is drawn when Ref.Active is 0. Scale 0 uses the first branch,
    ''' and every other scale uses the second, which can also produce probability labels.
    ''' </summary>
    Public Sub DrawAxisLabels(ByRef axis As LegendStructures.AxisParmsType,
                              ByVal meta As LegendStructures.MetaType,
                              ByRef gr As Graphics)

        'draws tic labels for text, probability and log scales
        Dim characters As Integer
        Dim axisLength, valueRange As Double
        Dim labelText As String = StringTable.ReadString(50523)
        Dim mask As String
        Dim fontSize, fontHeight, spacing As Integer
        Dim probability As Double
        Dim level, tickActive, position As Integer
        Dim tickLength As Integer
        Dim quantile As Double
        Dim offsetX, offsetY As Integer
        Dim probOffsetX, probOffsetY As Integer
        Dim exponentOffsetX, exponentOffsetY As Integer
        Dim toPrint, toPrint1 As LegendStructures.TextLineStructure
        Dim layout As LegendStructures.LabelLayout
        If axis.Scale = 0 Then
            If axis.Ref.Active = 0 Then Return
            level = axis.Level1
            tickLength = SpecialFunctions.Add(axis.TickMajor.Length, axis.TickMinor.Length) + 5
            If axis.WhichAxis = 1 Or axis.WhichAxis = 3 Then
                level = level + tickLength
            Else
                level = level - tickLength
            End If

            tickActive = axis.TickMajor.Active
            Select Case axis.WhichAxis
                Case 0, 2
                    If tickActive = 1 Then
                        tickActive = 2
                    ElseIf tickActive = 2 Then
                        tickActive = 1
                    End If
            End Select
            Select Case axis.WhichAxis
                Case 0
                    If tickActive >= 2 Then level = level - tickLength
                Case 1
                    If tickActive = 1 Or tickActive = 3 Then level = level + tickLength \ 2
                Case 2
                    If tickActive = 2 Or tickActive = 3 Then level = level - tickLength \ 2
                Case 3
                    If tickActive = 1 Or tickActive = 3 Then level = level + tickLength \ 2
            End Select

            ' The axis length is split evenly between the majors and rounded to an integer. For
            ' example, Begin 100, EndPt 500 and 5 majors give a spacing of 100. A single major
            ' gives 0.
            If axis.Ref.MajorCount > 1 Then
                spacing = axis.EndPt - axis.Begin
                spacing = CInt(spacing / (axis.Ref.MajorCount - 1))
            Else
                spacing = 0
            End If
            AxisScaling.ApplyFontSize(axis.Ref.Label.Font, fontSize)
            fontHeight = axis.Ref.Label.Font.Size * 2
            characters = axis.Ref.Characters
            mask = CurveFitting.BuildNumberMask(axis.Ref.DecimalsIn, characters, True)
            For X = 1 To axis.Ref.MajorCount
                axis.Ref.Label.Text = axis.Ref.RefLab(X)
                If Len(axis.Ref.Label.Text) >= 1 Then
                    labelText = axis.Ref.Label.Text
                    ' The position only decides whether the label is drawn, and it must be
                    ' positive. The label itself is placed at the stored tick position.
                    position = spacing * (X - 1) + axis.Begin

                    If position > 0 Then
                        offsetX = 0
                        offsetY = 0
                        ' The offset depends on WhichAxis. Axis 0 moves x back by MarginBelow and
                        ' axis 1 moves it forward by MarginAbove; axes 2 and 3 do the same on y.
                        ' Both margins are indexed by the label's LayType.
                        Select Case axis.WhichAxis
                            Case 0
                                offsetX = -axis.Ref.Label.MarginBelow(axis.Ref.Label.LayType)
                            Case 1
                                offsetX = axis.Ref.Label.MarginAbove(axis.Ref.Label.LayType)
                            Case 2
                                offsetY = -axis.Ref.Label.MarginBelow(axis.Ref.Label.LayType)
                            Case 3
                                offsetY = axis.Ref.Label.MarginAbove(axis.Ref.Label.LayType)
                        End Select

                        If axis.Ref.Active <> 0 Then
                            ' The label is drawn from a clone of the axis label style that carries
                            ' the current labelText.
                            toPrint = CType(axis.Ref.Label.Clone(), LegendStructures.TextLineStructure)
                            toPrint.Text = labelText
                            With axis.TickInfo
                                Dim tickIndex As Integer
                                tickIndex = X
                                ' On rotated plots, y is mirrored between AxisLoc(LoNum) and
                                ' AxisLoc(HiNum). With those at 50 and 450, a tick at y 100 is
                                ' drawn at 400.
                                If meta.Rotated Then
                                    PlotFormFactory.DrawTextLine(toPrint, axis.Ref.LabWidth, axis.Ref.LabHeight, .MajorPositions(tickIndex).X + offsetX, meta.AxisLoc(meta.HiNum) - .MajorPositions(tickIndex).Y + meta.AxisLoc(meta.LoNum) + offsetY, axis.WhichAxis, gr)
                                Else
                                    PlotFormFactory.DrawTextLine(toPrint, axis.Ref.LabWidth, axis.Ref.LabHeight, .MajorPositions(tickIndex).X + offsetX, .MajorPositions(tickIndex).Y + offsetY, axis.WhichAxis, gr)
                                End If
                            End With


                        End If
                    End If
                End If
            Next X
            labelText = ""
        Else
            'probability and log scales
            If axis.Ref.Active = 0 Then Return
            level = axis.Level1
            tickLength = SpecialFunctions.Add(axis.TickMajor.Length, axis.TickMinor.Length) + 5
            If axis.WhichAxis = 1 Or axis.WhichAxis = 3 Then
                level = level + tickLength
            Else
                level = level - tickLength
            End If

            tickActive = axis.TickMajor.Active
            Select Case axis.WhichAxis
                Case 0, 2
                    If tickActive = 1 Then
                        tickActive = 2
                    ElseIf tickActive = 2 Then
                        tickActive = 1
                    End If
            End Select
            Select Case axis.WhichAxis
                Case 0
                    If tickActive >= 2 Then level = level - tickLength
                Case 1
                    If tickActive = 1 Or tickActive = 3 Then level = level + tickLength \ 2
                Case 2
                    If tickActive = 2 Or tickActive = 3 Then level = level - tickLength \ 2
                Case 3
                    If tickActive = 1 Or tickActive = 3 Then level = level + tickLength \ 2
            End Select

            ' Probability axes need the pixel length and the value range to map quantiles onto
            ' positions.
            If axis.ProbScale > 0 Then
                axisLength = Math.Abs(axis.EndPt - axis.Begin)
                valueRange = Math.Abs(axis.Ref.Minimum - axis.Ref.Maximum)
            End If
            If axis.Ref.MajorCount > 1 Then
                spacing = axis.EndPt - axis.Begin
                spacing = CInt(spacing / (axis.Ref.MajorCount - 1))
            Else
                spacing = 0
            End If
            AxisScaling.ApplyFontSize(axis.Ref.Label.Font, fontSize)
            fontHeight = axis.Ref.Label.Font.Size * 2
            characters = axis.Ref.Characters
            mask = CurveFitting.BuildNumberMask(axis.Ref.DecimalsIn, characters, True)
            For X = 1 To axis.Ref.MajorCount
                axis.Ref.Label.Text = axis.Ref.RefLab(X)
                If Len(axis.Ref.Label.Text) >= 1 Then
                    If axis.ProbScale = 0 Then
                        labelText = axis.Ref.Label.Text
                        position = spacing * (X - 1) + axis.Begin

                    Else
                        'probability distribution
                        'compute probability
                        probability = spacing * (X - 1) / axisLength
                        ' Tick X gets the probability spacing*(X-1)/axisLength. For example,
                        ' spacing 100, length 400 and X 3 give 0.5. The first tick, at probability
                        ' 0, is skipped, and so is anything above 1.
                        If 0 < probability And probability <= 1 Then
                            quantile = DistributionFunctions.ApplyDistributionTransform(axis.ProbDistribution, probability, axis.ProbShape)
                            ' A label is drawn only if the transformed quantile lies above Minimum
                            ' and at most Maximum. The position is then a linear interpolation
                            ' across the value range, and the text is the probability formatted
                            ' with the mask built from DecimalsIn and Characters.
                            If axis.Ref.Minimum < quantile And quantile <= axis.Ref.Maximum Then
                                position = CInt((quantile - axis.Ref.Minimum) / valueRange * axisLength + axis.Begin)
                                labelText = Format(probability, mask)
                            Else
                                position = 0
                            End If
                        Else
                            position = 0
                        End If
                    End If
                    If position > 0 Then
                        probOffsetX = 0
                        probOffsetY = 0
                        Select Case axis.WhichAxis
                            Case 0
                                probOffsetX = -axis.Ref.Label.MarginBelow(axis.Ref.Label.LayType)
                            Case 1
                                probOffsetX = axis.Ref.Label.MarginAbove(axis.Ref.Label.LayType)
                            Case 2
                                probOffsetY = -axis.Ref.Label.MarginBelow(axis.Ref.Label.LayType)
                            Case 3
                                probOffsetY = axis.Ref.Label.MarginAbove(axis.Ref.Label.LayType)
                        End Select

                        If axis.Ref.Active <> 0 Then
                            toPrint1 = CType(axis.Ref.Label.Clone(), LegendStructures.TextLineStructure)
                            ' Scale 1, and the log scale with LogFormat 0, draw the label as a
                            ' single line. Any other scale value draws nothing here.
                            Select Case axis.Scale
                                Case 1
                                    toPrint1.Text = labelText
                                    With axis.TickInfo
                                        Dim tickIndex As Integer
                                        tickIndex = X
                                        PlotFormFactory.DrawTextLine(toPrint1, axis.Ref.LabWidth, axis.Ref.LabHeight, .MajorPositions(tickIndex).X + probOffsetX, .MajorPositions(tickIndex).Y + probOffsetY, axis.WhichAxis, gr)
                                    End With
                                Case 2
                                    Select Case axis.LogFormat
                                        Case 0
                                            toPrint1.Text = labelText
                                            With axis.TickInfo
                                                Dim tickIndex As Integer
                                                tickIndex = X
                                                PlotFormFactory.DrawTextLine(toPrint1, axis.Ref.LabWidth, axis.Ref.LabHeight, .MajorPositions(tickIndex).X + probOffsetX, .MajorPositions(tickIndex).Y + probOffsetY, axis.WhichAxis, gr)
                                            End With


                                        Case 1
                                            ' For exponent labels, ApplyLabelText fills layout and
                                            ' the exponent offsets. When LineIndex is 1, LastLine
                                            ' is drawn at the tick and FirstLine, set to VertAlign
                                            ' 0, is drawn shifted by those offsets. Otherwise the
                                            ' whole text is drawn as one line.
                                            PlotFormFactory.ApplyLabelText(X, exponentOffsetX, exponentOffsetY, toPrint1, gr, axis, labelText, layout)
                                            With axis.TickInfo
                                                Dim tickIndex As Integer
                                                tickIndex = X
                                                If layout.LineIndex = 1 Then
                                                    PlotFormFactory.DrawTextLine(layout.LastLine, axis.Ref.LabWidth, axis.Ref.LabHeight, .MajorPositions(tickIndex).X + probOffsetX, .MajorPositions(tickIndex).Y + probOffsetY, axis.WhichAxis, gr)
                                                    layout.FirstLine.VertAlign(layout.FirstLine.LayType) = 0
                                                    PlotFormFactory.DrawTextLine(layout.FirstLine, axis.Ref.LabWidth, axis.Ref.LabHeight, .MajorPositions(tickIndex).X + probOffsetX + exponentOffsetX, .MajorPositions(tickIndex).Y + probOffsetY + exponentOffsetY, axis.WhichAxis, gr)

                                                Else
                                                    toPrint1.Text = labelText
                                                    PlotFormFactory.DrawTextLine(toPrint1, axis.Ref.LabWidth, axis.Ref.LabHeight, .MajorPositions(tickIndex).X + probOffsetX, .MajorPositions(tickIndex).Y + probOffsetY, axis.WhichAxis, gr)

                                                End If
                                            End With

                                    End Select


                            End Select
                        End If
                    End If
                End If
            Next X
            labelText = ""

        End If
    End Sub


    ''' <summary>
    ''' Legend sections are drawn in the order listed in EntryOrder(0) to EntryOrder(NumEntryOrder),
    ''' inclusive. Code 0 draws the box or bar group entries, code 1 the line group labels, and code
    ''' 2 the extra symbols; any other code is skipped. EntryId is zeroed before any section is
    ''' drawn.
    ''' </summary>
    Public Sub DrawLegend(ByVal drawMode As Integer, ByRef plot As ForestPlotStructure, ByRef gr As Graphics)

        plot.Legend.EntryId = 0
        For X = 0 To plot.Legend.NumEntryOrder
            Select Case plot.Legend.EntryOrder(X)
                Case 0
                    DrawLegendEntries(drawMode, plot.Formtype, plot.BoxData.NumGrp1s, plot.BarS.FillGroups, plot.BarS.SymGroups, plot.BoxData.Grp1Name, plot.Legend, plot.BarS.BarOrDot, plot, gr)
                Case 1
                    LegendLayout.DrawLineGroupLabels(drawMode, plot.NumLines, plot.Legend, plot.ExtraLines, plot.Line, gr)
                Case 2
                    LegendLayout.DrawSymbolLabels(drawMode, plot.Legend, plot.ExtraSymbols, gr)
            End Select
        Next X
    End Sub


End Module
End Namespace
