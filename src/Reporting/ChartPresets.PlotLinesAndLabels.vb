' Builds the lines, shaded areas and text labels of a QC plot from per-line, per-group point data
' held in QCPlotLineDataType arrays, where the value -1.7E+308 marks a missing value throughout.
' RescaleDataToAxes overwrites the X, Y, Lower and Upper values of every active line in place,
' mapping them into one shared coordinate space. The label and drawing routines read XYData as it
' stands, so whether they run before or after the rescale decides which space their values are in.
' FormatLineValueLabels and LayoutAxisLabels measure text with the given Graphics and leave the
' largest width and height on PL.LineValLabs or the axis for the caller. DrawPlotLines,
' DrawBoundLines and DrawShadedFill each compact a group's usable points into 1-based arrays and
' pass them to AxisHelper drawing routines.
Option Strict Off
Option Explicit On

Namespace Reporting

    Partial Module ChartPresets

#Region "Start QC Plot Subroutines"

        ''' <summary>
        ''' Maps the reference range of Axis(3) and the data value d into device coordinates through
        ''' the slope and intercept held in PL.Meta, giving a horizontal segment at height d. The
        ''' arrays are used from index 1, so element 0 stays zero. Any exception is caught and
        ''' discarded, so a bad index or missing axis ends the routine without a message.
        ''' </summary>
        Private Sub ComputeLineEndpoints(ByRef PL As QCPlotType, ByVal d As Double, ByRef g As Graphics)
            Try
                'Calculate the endpoints of the minimum and maximum reference lines.
                Dim RX(2), RY(2) As Double
                ' Left end is widened by iExtend(0) and the right end by iExtend(1); for example
                ' Minimum 0, slope 2, intercept 10 and iExtend(0) 5 give RX(1) = 0*2 + 10 - 5 = 5.
                RX(1) = PL.Axis(3).Ref.Minimum * PL.Meta.Slope(PL.Meta.XAxisIndex) + PL.Meta.Intercept(PL.Meta.XAxisIndex) - PL.Meta.iExtend(0)
                ' Both Y endpoints use the same value d, which keeps the segment level.
                RY(1) = d * PL.Meta.Slope(PL.Meta.YAxisIndex) + PL.Meta.Intercept(PL.Meta.YAxisIndex)

                RX(2) = PL.Axis(3).Ref.Maximum * PL.Meta.Slope(PL.Meta.XAxisIndex) + PL.Meta.Intercept(PL.Meta.XAxisIndex) + PL.Meta.iExtend(1)
                RY(2) = d * PL.Meta.Slope(PL.Meta.YAxisIndex) + PL.Meta.Intercept(PL.Meta.YAxisIndex)

            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' Builds the value text shown beside each active line from the last data point of every
        ''' group, for the Y, Lower and Upper values. Each text is measured and stored on its label,
        ''' and the widest and tallest of all of them are kept on PL.LineValLabs.
        ''' </summary>
        Private Sub FormatLineValueLabels(ByRef PL As QCPlotType, ByRef Lines() As QCPlotLineDataType, ByRef g As Graphics)
            'Prepare and measure the line value labels.

            Dim ha, wd As Single
            Dim s1, s2, s3 As String
            Dim j As Integer
            Dim p As PlotLineIndex

            ' Automatic decimals are derived from the range of the Y axis, Axis(0), and never left
            ' at zero; otherwise the user's custom count is copied in.
            If PL.LineValLabs.Format.DecimalsAuto = True Then
                Call AxisHelper.SetAutoDecimals(PL.Axis(0).Ref.Minimum, PL.Axis(0).Ref.Maximum, PL.LineValLabs.Format)
                If PL.LineValLabs.Format.NumDecimals = 0 Then PL.LineValLabs.Format.NumDecimals = 1
            Else
                PL.LineValLabs.Format.NumDecimals = PL.LineValLabs.Format.NumCustomDecimals
            End If
            ' Arrays tied to the format are resized after the decimal count is settled, and the
            ' two maxima are reset so they reflect only this pass.
            Call PL.LineValLabs.Format.ReDimArrays()
            PL.LineValLabs.MaxTextWidth = 0
            PL.LineValLabs.MaxTextHeight = 0
            ' Starts at 1, so line index 0 gets no value labels here, and a line needs both
            ' membership in ActiveLines and its own Active flag.
            For p = 1 To PL.MaxDataIndex
                If PL.ActiveLines.Contains(p) And PL.PlotLines(p).PlotLine.Active Then
                    Select Case p
                        ' These three indices are skipped entirely: no text, no measurement, and
                        ' they do not affect the maxima.
                        Case PlotLineIndex.PointSymbolZero, PlotLineIndex.PointSymbolOne, PlotLineIndex.PointSymbolThree
                            'not used here
                        Case Else
                            ' Prefixes are cleared for every line, so when RefType is not 1, or
                            ' the index has no case below, labels carry the bare number.
                            s1 = ""
                            s2 = ""
                            s3 = ""
                            ' With RefType 1 each line gets a text prefix for its Y value (s1),
                            ' lower value (s2) and upper value (s3), some chosen by the plot's
                            ' DataType; an empty prefix leaves that label unchanged.
                            If PL.LineValLabs.RefType = 1 Then
                                Select Case p
                                    Case PlotLineIndex.PointSymbolTwo
                                        s1 = StringTable.ReadString(570673)
                                        s2 = ""
                                        s3 = ""
                                    Case PlotLineIndex.PointSymbolFour
                                        Select Case PL.DataType
                                            Case DataKind.ScaleKindOne
                                                s1 = ""
                                                s2 = StringTable.ReadString(570684)
                                                s3 = StringTable.ReadString(570693)
                                            Case DataKind.ScaleKindThree
                                                s1 = ""
                                                s2 = StringTable.ReadString(570702)
                                                s3 = StringTable.ReadString(570715)
                                            Case Else
                                                s1 = ""
                                                s2 = StringTable.ReadString(570728)
                                                s3 = StringTable.ReadString(570737)
                                        End Select
                                    Case PlotLineIndex.PointSymbolFive
                                        Select Case PL.DataType
                                            Case DataKind.ScaleKindThree
                                                s1 = ""
                                                s2 = StringTable.ReadString(570746)
                                                s3 = StringTable.ReadString(570759)
                                            Case Else
                                                s1 = ""
                                                s2 = StringTable.ReadString(570772)
                                                s3 = StringTable.ReadString(570787)
                                        End Select
                                    Case PlotLineIndex.PointSymbolNine
                                        s1 = StringTable.ReadString(570802)
                                        s2 = StringTable.ReadString(570815)
                                        s3 = StringTable.ReadString(570828)
                                    Case PlotLineIndex.PointSymbolSix
                                        s1 = ""
                                        s2 = StringTable.ReadString(570841)
                                        s3 = StringTable.ReadString(570852)
                                    Case PlotLineIndex.PointSymbolSeven
                                        s1 = ""
                                        s2 = StringTable.ReadString(570863)
                                        s3 = StringTable.ReadString(570874)
                                    Case PlotLineIndex.PointSymbolEight
                                        Select Case PL.DataType
                                            Case DataKind.ScaleKindThree
                                                s1 = ""
                                                s2 = StringTable.ReadString(570885)
                                                s3 = StringTable.ReadString(570898)
                                            Case Else
                                                s1 = ""
                                                s2 = StringTable.ReadString(570911)
                                                s3 = StringTable.ReadString(570922)
                                        End Select
                                End Select
                            End If

                            'loop by groups 
                            For j = 1 To Lines(p).NumGroups
                                With Lines(p).Groups(j)
                                    ' A group with no points keeps its previous label values and
                                    ' text and is not measured.
                                    If .NumDataPoints <> 0 Then
                                        'last data point
                                        .LabelY.Value = .XYData(.NumDataPoints).Y
                                        ' IsInRange is only ever set to True here; a missing or
                                        ' out-of-range value leaves the flag as it already was.
                                        If .LabelY.Value <> -1.7E+308 Then
                                            'logical test to determine if this point is within the range of the axis
                                            If .LabelY.Value >= PL.Axis(0).Ref.Minimum And .LabelY.Value <= PL.Axis(0).Ref.Maximum Then
                                                .LabelY.IsInRange = True
                                            End If
                                        End If
                                        ' The same number format is used for Y, Lower and Upper so
                                        ' all three labels show the same number of decimals.
                                        .LabelY.Text = ListSamples.FormatVariant(.LabelY.Value, PL.LineValLabs.Format)
                                        'pre-pend the non-numeric label
                                        If .LabelY.Text <> "" Then .LabelY.Text = s1 + .LabelY.Text

                                        ' RefVals(0).RefValTxt serves as a scratch text object for
                                        ' measuring, so after the loop it holds the text of the
                                        ' last label measured.
                                        PL.LineValLabs.RefVals(0).RefValTxt.Text = .LabelY.Text
                                        Call ChartRenderer2.MeasureTextLine(PL.LineValLabs.RefVals(0).RefValTxt, wd, ha, g)
                                        .LabelY.Height = ha
                                        .LabelY.Width = wd
                                        If wd > PL.LineValLabs.MaxTextWidth Then PL.LineValLabs.MaxTextWidth = wd
                                        If ha > PL.LineValLabs.MaxTextHeight Then PL.LineValLabs.MaxTextHeight = ha
                                        '
                                        .LabelLower.Value = .XYData(.NumDataPoints).Lower
                                        If .LabelLower.Value <> -1.7E+308 Then
                                            'logical test to determine if this point is within the range of the axis
                                            If .LabelLower.Value >= PL.Axis(0).Ref.Minimum And .LabelLower.Value <= PL.Axis(0).Ref.Maximum Then
                                                .LabelLower.IsInRange = True
                                            End If
                                        End If
                                        .LabelLower.Text = ListSamples.FormatVariant(.LabelLower.Value, PL.LineValLabs.Format)
                                        'pre-pend the non-numeric label
                                        If .LabelLower.Text <> "" Then .LabelLower.Text = s2 + .LabelLower.Text

                                        PL.LineValLabs.RefVals(0).RefValTxt.Text = .LabelLower.Text
                                        Call ChartRenderer2.MeasureTextLine(PL.LineValLabs.RefVals(0).RefValTxt, wd, ha, g)
                                        .LabelLower.Height = ha
                                        .LabelLower.Width = wd
                                        If wd > PL.LineValLabs.MaxTextWidth Then PL.LineValLabs.MaxTextWidth = wd
                                        If ha > PL.LineValLabs.MaxTextHeight Then PL.LineValLabs.MaxTextHeight = ha

                                        '
                                        .LabelUpper.Value = .XYData(.NumDataPoints).Upper
                                        If .LabelUpper.Value <> -1.7E+308 Then
                                            'logical test to determine if this point is within the range of the axis
                                            If .LabelUpper.Value >= PL.Axis(0).Ref.Minimum And .LabelUpper.Value <= PL.Axis(0).Ref.Maximum Then
                                                .LabelUpper.IsInRange = True
                                            End If
                                        End If
                                        .LabelUpper.Text = ListSamples.FormatVariant(.LabelUpper.Value, PL.LineValLabs.Format)
                                        'pre-pend the non-numeric label
                                        If .LabelUpper.Text <> "" Then .LabelUpper.Text = s3 + .LabelUpper.Text

                                        PL.LineValLabs.RefVals(0).RefValTxt.Text = .LabelUpper.Text
                                        Call ChartRenderer2.MeasureTextLine(PL.LineValLabs.RefVals(0).RefValTxt, wd, ha, g)
                                        .LabelUpper.Height = ha
                                        .LabelUpper.Width = wd
                                        If wd > PL.LineValLabs.MaxTextWidth Then PL.LineValLabs.MaxTextWidth = wd
                                        If ha > PL.LineValLabs.MaxTextHeight Then PL.LineValLabs.MaxTextHeight = ha
                                    End If
                                End With
                            Next j
                    End Select
                End If
            Next p

        End Sub

        ''' <summary>
        ''' Maps plotted values linearly from a new range [nl, nh] onto an original range [ol, oh]
        ''' with v' = (v - nl) * m + ol and m = (oh - ol) / (nh - nl). X uses Axis(3) and Y, Lower
        ''' and Upper all use Axis(0). For example nl0 = 0, nh0 = 10, ol0 = 100 and oh0 = 200 give
        ''' mX = 10, so X = 5 becomes 150.
        ''' </summary>
        Private Sub RescaleDataToAxes(ByRef PL As QCPlotType, ByRef Lines() As QCPlotLineDataType)
            'the data are transformed so that they all use the same coordinate space

            Dim mX As Double        'main X scale factor between the original reference x range and the plotted x range
            Dim mY As Double        'main Y scale factor between the original reference y range and the plotted y range

            Dim ol0, oh0, nl0, nh0 As Double
            Dim ol1, oh1, nl1, nh1 As Double

            'determine "as-plotted" data minimum and maximum
            If PL.DataBounds.XMin <> -1.7E+308 Then
                ol0 = SpecialFunctions.Add(PL.DataBounds.XMin, PL.Axis(3).Ref.Minimum)
                nl0 = PL.DataBounds.XMin
            Else
                ol0 = PL.Axis(3).Ref.Minimum
                nl0 = PL.Axis(3).Ref.DataMinNice
            End If

            If PL.DataBounds.XMax <> -1.7E+308 Then
                oh0 = SpecialFunctions.CountCombinations(PL.DataBounds.XMax, PL.Axis(3).Ref.Maximum)
                nh0 = PL.DataBounds.XMax
            Else
                oh0 = PL.Axis(3).Ref.Maximum
                nh0 = PL.Axis(3).Ref.DataMaxNice
            End If

            If PL.DataBounds.YMin <> -1.7E+308 Then
                ol1 = SpecialFunctions.Add(PL.DataBounds.YMin, PL.Axis(0).Ref.Minimum)
                nl1 = PL.DataBounds.YMin
            Else
                ol1 = PL.Axis(0).Ref.Minimum
                nl1 = PL.Axis(0).Ref.DataMinNice
            End If

            If PL.DataBounds.YMax <> -1.7E+308 Then
                oh1 = SpecialFunctions.CountCombinations(PL.DataBounds.YMax, PL.Axis(0).Ref.Maximum)
                nh1 = PL.DataBounds.YMax
            Else
                oh1 = PL.Axis(0).Ref.Maximum
                nh1 = PL.Axis(0).Ref.DataMaxNice
            End If

            ' No check is made for equal new ends, so nh0 = nl0 gives a non-finite Double here
            ' rather than an exception.
            mX = (oh0 - ol0) / (nh0 - nl0)
            mY = (oh1 - ol1) / (nh1 - nl1)

            'don't apply the transformation if the original and new are the same
            If mX <> 1 Or mY <> 1 Or ol0 <> nl0 Or ol1 <> nl1 Then

                ' Starts at 0, unlike the label routine, and ignores the per-line Active flag, so
                ' every line listed in ActiveLines is transformed.
                For i As Integer = 0 To PL.MaxDataIndex
                    If PL.ActiveLines.Contains(i) Then
                        ' The group count comes from PL.PD.NumGroups, not from Lines(i), so each
                        ' active line must have at least that many groups.
                        For j As Integer = 1 To PL.PD.NumGroups
                            With Lines(i).Groups(j)
                                For k As Integer = 1 To .NumDataPoints

                                    ' Missing values are left as -1.7E+308 so they still read as
                                    ' missing after the transform.
                                    If .XYData(k).X <> -1.7E+308 Then
                                        .XYData(k).X = (.XYData(k).X - nl0) * mX + ol0
                                    End If
                                    If .XYData(k).Y <> -1.7E+308 Then
                                        .XYData(k).Y = (.XYData(k).Y - nl1) * mY + ol1
                                    End If
                                    If .XYData(k).Lower <> -1.7E+308 Then
                                        .XYData(k).Lower = (.XYData(k).Lower - nl1) * mY + ol1
                                    End If
                                    If .XYData(k).Upper <> -1.7E+308 Then
                                        .XYData(k).Upper = (.XYData(k).Upper - nl1) * mY + ol1
                                    End If
                                Next k
                            End With
                        Next j
                    End If
                Next i

            End If

        End Sub

        ''' <summary>
        ''' Sets the text at each major tick of a category-style axis to the row label of the data
        ''' point that the tick value names, and records the widest and tallest label on the axis.
        ''' Only the first group's row labels are read.
        ''' </summary>
        Private Sub LayoutAxisLabels(ByRef Axis As AxisParmsType, ByRef Lines As QCPlotLineDataType, ByRef g As Graphics, Optional ByRef Offset As Integer = 0)
            'Build and measure the row labels shown at the major tick marks.

            Dim MaxIndex As Integer                     '-> largest usable tick index
            Dim idx As Integer                          '-> data point index for the tick
            Dim ha, wd As Single

            ' With Offset 1 one extra tick index is allowed and every tick reads the point one
            ' before it; for example 10 points give MaxIndex 11, and tick 11 reads XYData(10)
            ' while tick 1 reads XYData(0).
            If Offset = 0 Then
                MaxIndex = Lines.Groups(1).NumDataPoints
            Else
                MaxIndex = Lines.Groups(1).NumDataPoints + 1
            End If

            ' Both sizes are reset so they reflect only the labels measured in this call.
            Axis.Ref.LabWidth = 0
            Axis.Ref.LabHeight = 0

            For r As Integer = 1 To Axis.Ref.MajorCount
                ' CInt rounds the tick value to the nearest integer, with halves going to the even
                ' number, so 2.5 gives 2 and 3.5 gives 4.
                idx = CInt(Axis.Ref.RefValue(r))
                ' Ticks outside 1..MaxIndex keep whatever RefLab text they already had and are not
                ' measured.
                If idx >= 1 And idx <= MaxIndex Then
                    If Offset = 1 Then
                        Axis.Ref.RefLab(r) = ListSamples.FormatVariant(Lines.Groups(1).XYData(idx - 1).RowLabel, Axis.Ref.Format)
                    Else
                        Axis.Ref.RefLab(r) = ListSamples.FormatVariant(Lines.Groups(1).XYData(idx).RowLabel, Axis.Ref.Format)
                    End If
                    Axis.Ref.Label.Text = Axis.Ref.RefLab(r)
                    Call ChartRenderer2.MeasureTextLine(Axis.Ref.Label, wd, ha, g)
                    If Axis.Ref.LabWidth < wd Then Axis.Ref.LabWidth = wd
                    If Axis.Ref.LabHeight < ha Then Axis.Ref.LabHeight = ha
                End If
            Next r

        End Sub

        ''' <summary>
        ''' Draws one line per group through the points that have both X and Y, so a missing point
        ''' is dropped and the line joins its neighbours across the gap. The line format is chosen
        ''' by group number, and any exception is discarded, which also stops drawing for the
        ''' remaining groups.
        ''' </summary>
        Private Sub DrawPlotLines(ByRef Lines As QCPlotLineDataType, ByRef LNP As QCPlotLineType, ByRef Meta As MetaType, ByRef g As Graphics)

            Dim i As Integer                            '-> count of groups
            Dim a(), b() As Double                      '-> arrays to hold good X and Y data points
            Dim cnt As Integer                          '-> number of good data point pairs
            Dim Line As LineStructure                   '-> information for plotting line

            'loop by each group
            Try
                For i = 1 To Lines.NumGroups        'i = group
                    With Lines.Groups(i)
                        ' The arrays are sized to the full point count and filled from index 1,
                        ' matching the 1..cnt range passed to DrawSpline.
                        ReDim a(.NumDataPoints)         '-> reserve space for valid data
                        ReDim b(.NumDataPoints)         '-> reserve space for valid data
                        cnt = 0

                        For j As Integer = 1 To .NumDataPoints
                            With .XYData(j)      'j = data point
                                If (.X <> -1.7E+308) And (.Y <> -1.7E+308) Then        '-> check for missing values
                                    cnt += 1
                                    a(cnt) = .X
                                    b(cnt) = .Y
                                End If
                            End With
                        Next j

                        ' A group with no complete point draws nothing.
                        If cnt > 0 Then
                            'resize the arrays to eliminate unused arguments
                            ReDim Preserve a(cnt)
                            ReDim Preserve b(cnt)
                            'prepare line format
                            Line = AxisHelper.GetLineFormat(i, LNP.PlotLine.Line)
                            'plot line
                            Call AxisHelper.DrawSpline(1, cnt, a, b, Line, Meta, g)
                        End If

                    End With
                Next i

                'clear the arrays
                ReDim a(0)
                ' Shrinking the arrays releases their storage before the routine returns.
                ReDim b(0)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Draws the upper and lower bound lines of each group as two separate splines. Each
        ''' collects its own points, so a point missing only its lower value still adds to the upper
        ''' line. A point without X is skipped for both. LowerLimitToo set to False draws only the
        ''' upper line.
        ''' </summary>
        Private Sub DrawBoundLines(ByRef Lines As QCPlotLineDataType, ByRef LNP As QCPlotLineType, ByRef Meta As MetaType, ByRef g As Graphics, Optional ByVal LowerLimitToo As Boolean = True)

            Dim Line As LineStructure                   '-> information for plotting line
            Dim cnt1, cnt0 As Integer                   '-> number of valid data points
            Dim ixl(), ixu(), il(), iu() As Double      '-> arrays to hold valid data
            Dim i As Integer                            '-> count of groups

            'loop by each group
            Try
                For i = 1 To Lines.NumGroups        'i = group
                    With Lines.Groups(i)
                        ReDim ixu(.NumDataPoints)        '-> reserve space for valid data
                        ReDim ixl(.NumDataPoints)        '-> reserve space for valid data
                        ReDim iu(.NumDataPoints)         '-> reserve space for valid data
                        ReDim il(.NumDataPoints)         '-> reserve space for valid data
                        cnt0 = 0
                        cnt1 = 0

                        For j As Integer = 1 To .NumDataPoints
                            With .XYData(j)      'j = data point
                                ' X must be present for either bound, because both splines are
                                ' plotted against X.
                                If .X <> -1.7E+308 Then        '-> check for missing values
                                    If .Upper <> -1.7E+308 Then
                                        cnt0 += 1
                                        ixu(cnt0) = .X
                                        iu(cnt0) = .Upper
                                    End If
                                    If .Lower <> -1.7E+308 Then
                                        cnt1 += 1
                                        ixl(cnt1) = .X
                                        il(cnt1) = .Lower
                                    End If
                                End If
                            End With
                        Next j

                        ' With Option Strict Off the Boolean cnt1 > 0 becomes -1 when true, so the
                        ' Or is non-zero whenever cnt0 is non-zero or the lower series has at
                        ' least one point.
                        If (cnt0 Or (cnt1 > 0)) <> 0 Then
                            'resize the arrays to eliminate unused arguments
                            ReDim Preserve ixu(cnt0)
                            ReDim Preserve iu(cnt0)
                            ReDim Preserve ixl(cnt1)
                            ReDim Preserve il(cnt1)

                            'prepare line format
                            Line = AxisHelper.GetLineFormat(i, LNP.PlotLine.Line)

                            'plot line
                            Call AxisHelper.DrawSpline(1, cnt0, ixu, iu, Line, Meta, g)
                            ' The lower spline is drawn only on request, while the upper spline is
                            ' always passed to DrawSpline inside this block.
                            If LowerLimitToo = True Then
                                Call AxisHelper.DrawSpline(1, cnt1, ixl, il, Line, Meta, g)
                            End If
                        End If
                    End With
                Next i

                'clear the arrays
                ReDim ixu(0)
                ReDim iu(0)
                ReDim ixl(0)
                ReDim il(0)
            Catch ex As Exception
            End Try
        End Sub


        ''' <summary>
        ''' Fills the area between each group's line and the axis, using the same missing-value
        ''' filter as DrawPlotLines. The fill format is chosen by group number and the direction
        ''' comes from PlotLineShade.FillDirection; any exception is discarded, ending the fill for
        ''' the remaining groups.
        ''' </summary>
        Private Sub DrawShadedFill(ByRef Lines As QCPlotLineDataType, ByRef LNP As QCPlotLineType, ByRef Meta As MetaType, ByRef g As Graphics)

            Try
                Dim i As Integer                            '-> count of groups
                Dim Shade As FillFormatStructure
                Dim xx() As Double            '-> arrays to hold valid data
                Dim yy() As Double            '-> arrays to hold valid data
                Dim cnt As Integer
                Dim j As Integer


                'loop by each group
                For i = 1 To Lines.NumGroups        'i = group
                    With Lines.Groups(i)
                        ReDim xx(.NumDataPoints)         '-> reserve space for valid data
                        ReDim yy(.NumDataPoints)         '-> reserve space for valid data
                        cnt = 0

                        For j = 1 To .NumDataPoints
                            With .XYData(j)      'j = data point
                                If (.X <> -1.7E+308) And (.Y <> -1.7E+308) Then        '-> check for missing values
                                    cnt += 1
                                    xx(cnt) = .X
                                    yy(cnt) = .Y
                                End If
                            End With
                        Next j

                        ' Only groups with at least one point that has both X and Y are shaded.
                        If cnt > 0 Then
                            'resize the arrays to eliminate unused arguments
                            ReDim Preserve xx(cnt)
                            ReDim Preserve yy(cnt)
                            'prepare fill format
                            Shade = AxisHelper.SelectFillFormat(i, LNP.PlotLineShade)
                            'plot shading
                            Call AxisHelper.FillToAxis(LNP.PlotLineShade.FillDirection, cnt, xx, yy, Shade, Meta, g)
                        End If
                    End With
                Next i

                'clear the arrays
                ReDim xx(0)
                ' Shrinking the arrays releases their storage once every group has been filled.
                ReDim yy(0)
            Catch ex As Exception
            End Try

        End Sub


#End Region

    End Module

End Namespace
