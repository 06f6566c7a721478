' Lays out and draws the axes of a histogram chart, and holds the structure that carries the
' chart's whole state. LayoutAxisLabels is the entry point for tick layout. It chooses a tick
' strategy from the scale and reference settings, calls ComputeBinTicks for bin-aligned and Likert
' axes, and then measures the labels to get the widest and tallest. ApplyAxisParameters resets the
' tick counts and parses the limit and reference-point strings, so it belongs before layout.
' Across the module, -1.7E+308 marks a limit, plot bound or mean as unset. ShowAxisEditor edits
' axes through a dialog, and DrawMeanLines and DrawLineSegment draw onto a Graphics.
Namespace Reporting
Partial Module HistogramAxis
    <Serializable()> Partial Public Structure HistogramType
        Implements ICloneable

        Public Version As Integer
        Public Axis() As AxisParmsType
        Public BorderBoxHort As BorderBoxPlotType
        Public BorderDotHort As BorderDotPlotType
        Public BorderOrderHort() As Integer
        Public DTraceLine As LineFillType
        Public DTracePcntData As Integer
        Public DTraceNumCalcs As Integer
        Public ExtentLimits As DataLimitsType
        Public ExtraLines() As ExtraLineStructure
        Public ExtraLineAddEnds() As LineAddEndsType
        Public FreqPoly As LineFillType
        Public GroupType As Integer
        Public HistoParameters As HistoParmsType
        Public GridLine1() As Line1Type
        Public GridLine2() As Line1Type
        Public Line() As ActiveLineStructure
        Public Labs As TitlesStructure
        Public Legend As LegendType
        Public MeanLineHort As LineFillType
        Public Meta As MetaType
        ''' <summary>
        ''' Metafile is a reference type, so copying this structure by plain assignment leaves both
        ''' copies pointing at the same image object.
        ''' </summary>
        Public MetafileImage As System.Drawing.Imaging.Metafile
        Public MFName As String
        Public Normal As LineFillType
        Public NormalNumCalcs As Integer
        Public NumExtraLines As Integer
        Public NumItems As Integer
        Public NumLines As Integer
        Public NumOrder As Integer
        Public NumSyms As Integer
        Public NumSymRefs As Integer
        Public Order() As Integer
        Public PlotDataSet As PlotDataType
        Public Xfactor As Double
        Public Yfactor As Double
        Public PlotSubType As Integer
    End Structure
    ''' <summary>
    ''' Places major ticks on the bin grid, stepping one or more bin widths at a time between the
    ''' resolved Minimum and Maximum, then formats a label for each tick. RefValue and RefLab are
    ''' used from index 1 up to MajorCount.
    ''' </summary>
    Public Sub ComputeBinTicks(ByRef Axs As AxisParmsType, ByRef HP As HistoParmsType)
        Dim MaxVal As Double
        Dim RefKludge As Double
        ' When MinPlot or MaxPlot holds the unset sentinel, that bound falls back to the rounded
        ' data extent in DataMinNice or DataMaxNice.
        If Axs.Ref.MinPlot = -1.7E+308 Then
            If Axs.Ref.MaxPlot = -1.7E+308 Then
                Axs.Ref.Minimum = Axs.Ref.DataMinNice
                Axs.Ref.Maximum = Axs.Ref.DataMaxNice
            Else
                Axs.Ref.Minimum = Axs.Ref.DataMinNice
                Axs.Ref.Maximum = Axs.Ref.MaxPlot
            End If
        Else
            If Axs.Ref.MaxPlot = -1.7E+308 Then
                Axs.Ref.Minimum = Axs.Ref.MinPlot
                Axs.Ref.Maximum = Axs.Ref.DataMaxNice
            Else
                Axs.Ref.Minimum = Axs.Ref.MinPlot
                Axs.Ref.Maximum = Axs.Ref.MaxPlot
            End If
        End If
        ' These counts are provisional. With NumBins at 0 they stay as set here, while the arrays
        ' shrink to index 0 only, so no tick values or labels exist.
        Axs.Ref.MajorCount = HP.NumBins + 1
        Axs.Ref.NumRefs = Axs.Ref.MajorCount
        Dim BinCount As Integer = HP.NumBins + 1
        ReDim Axs.Ref.RefValue(0), Axs.Ref.RefLab(0)
        If HP.NumBins > 0 Then
            Dim TempValue, SkipVal As Double
            Dim TempInt As Integer
            Dim SkipCount As Integer
            ' The tick grid is anchored on the lower bound of the first bin, Bins(0, 1), so every
            ' tick sits a whole number of steps from it.
            TempValue = HP.Bins(0, 1).Lower
            SkipCount = 0
            Select Case Axs.Ref.MajorType
                Case 4
                    Select Case HP.BinBndSkipType
                        Case 0
                            TempInt = HP.NumBins
                            ' Automatic boundary skipping adds one skipped bin per full 10 bins.
                            ' For 25 bins SkipCount becomes 2, so ticks fall every 3 bin widths.
                            Do While (TempInt >= 10)
                                SkipCount = SkipCount + 1
                                TempInt = TempInt - 10
                            Loop
                            SkipVal = HP.BinWidth * (1 + SkipCount)
                        Case 1
                            SkipCount = HP.BinBndSkipCount
                    End Select
                Case 5
                    Select Case HP.BinMidSkipType
                        Case 0
                            TempInt = HP.NumBins
                            ' Midpoint labels use 12 bins per step instead of 10. For 30 bins
                            ' SkipCount becomes 2.
                            Do While (TempInt >= 12)
                                SkipCount = SkipCount + 1
                                TempInt = TempInt - 12
                            Loop
                            SkipVal = HP.BinWidth * (1 + SkipCount)
                        Case 1
                            SkipCount = HP.BinMidSkipCount
                    End Select
            End Select
            ' The step is always SkipCount + 1 bin widths. A zero or negative bin width falls back
            ' to 1 so the stepping loops still move.
            SkipVal = HP.BinWidth * (SkipCount + 1)
            If SkipVal <= 0.0# Then SkipVal = 1.0#
            Dim II As Integer = 0
            ' Steps forward from the first bin's lower bound while it is below Minimum.
            Do While (Axs.Ref.Minimum - TempValue) >= 1.0E-12 And II < 5000
                II = II + 1
                TempValue = TempValue + SkipVal
            Loop
            II = 0
            ' Then steps back from there. RefKludge keeps the last value not
            ' below Minimum, so the first tick stays on the bin grid. The 1E-12 allows for
            ' rounding, and the 5000 cap bounds the loop.
            Do While (Axs.Ref.Minimum - TempValue) < 1.0E-12 And II < 5000
                II = II + 1
                RefKludge = TempValue
                TempValue = TempValue - SkipVal
            Loop
            TempValue = RefKludge
            II = 0
            MaxVal = TempValue
            ' Counts the steps from the first tick until one passes Maximum, and that count
            ' becomes MajorCount. With first tick 0, Maximum 10 and step 2, MaxVal reaches 12
            ' after 6 steps, giving ticks 0, 2, 4, 6, 8, 10. The 1E-12 tolerance keeps 10 itself.
            Do While (MaxVal - Axs.Ref.Maximum) < 1.0E-12 And II < 5000
                II = II + 1
                MaxVal = MaxVal + SkipVal
            Loop
            Axs.Ref.MajorCount = II
            Axs.Ref.NumRefs = Axs.Ref.MajorCount
            ReDim Axs.Ref.RefValue(Axs.Ref.MajorCount), Axs.Ref.RefLab(Axs.Ref.MajorCount)
            Axs.Ref.RefValue(1) = TempValue
            For II = 2 To Axs.Ref.MajorCount
                TempValue = TempValue + SkipVal
                Axs.Ref.RefValue(II) = TempValue
            Next II
            ' Midpoint mode moves each tick half a bin width to the right. In the example above
            ' the ticks become 1, 3, 5, 7, 9, 11, and 11 exceeds Maximum 10, so one tick is
            ' dropped and the Preserve keeps the other five.
            If Axs.Ref.MajorType = 5 Then
                For II = 1 To Axs.Ref.MajorCount
                    Axs.Ref.RefValue(II) = Axs.Ref.RefValue(II) + (HP.BinWidth / 2.0#)
                Next II
                If Axs.Ref.RefValue(Axs.Ref.MajorCount) > Axs.Ref.Maximum Then
                    Axs.Ref.MajorCount = Axs.Ref.MajorCount - 1
                    ReDim Preserve Axs.Ref.RefValue(Axs.Ref.MajorCount), Axs.Ref.RefLab(Axs.Ref.MajorCount)
                End If
            End If
            ' Automatic decimals are worked out from all the tick values together. Otherwise the
            ' custom count is used, and NFormat then applies the format before labelling.
            If Axs.Ref.Format.DecimalsAuto = True Then
                AxisHelper.DecimalsCalc(Axs.Ref.MajorCount, Axs.Ref.RefValue, Axs.Ref.Format)
            Else
                Axs.Ref.Format.NumDecimals = Axs.Ref.Format.NumCustomDecimals
            End If
            Axs.Ref.Format.NFormat()
            For II = 1 To Axs.Ref.MajorCount
                ' If formatting a value throws, the label falls back to the plain CStr text of the
                ' value, so each tick still gets a label.
                Try
                    Axs.Ref.RefLab(II) = ListSamples.FormatVariant(Axs.Ref.RefValue(II), Axs.Ref.Format)
                Catch ex As Exception
                    Axs.Ref.RefLab(II) = CStr(Axs.Ref.RefValue(II))
                End Try
            Next II
        End If
    End Sub
    ''' <summary>
    ''' Builds the major and minor ticks and measures the labels for one axis, storing the largest
    ''' label width and height in LabWidth and LabHeight. Scale 1 takes the linear path and Scale 2
    ''' the logarithmic one. Ticks are generated only when Ref.Type is 0, which ApplyAxisParameters
    ''' sets for any Scale other than 0.
    ''' </summary>
    Public Sub LayoutAxisLabels(ByRef Axs As AxisParmsType, ByRef HP As HistoParmsType, ByRef G As Graphics)
        Dim II As Integer
        Dim bTextString As String
        Dim bFloat, bFloat2 As Single
        Dim bInt As Integer
        Dim fltWidest As Single
        Dim LogBase As Double
        Dim SavedSize As Single
        Dim BaseValue As Double
        Select Case Axs.Scale
            Case 1
                If Axs.Ref.Type = 0 Then
                    Select Case Axs.Ref.MajorType
                        Case 0
                            ' A Likert histogram temporarily forces midpoint ticks with automatic
                            ' skipping. Both the major type and the skip type are restored
                            ' afterwards, so the caller's stored settings stay unchanged.
                            Select Case HP.LikertScale
                                Case 1
                                    Dim tempA, tempB As Integer
                                    tempA = Axs.Ref.MajorType
                                    tempB = HP.BinMidSkipType
                                    Axs.Ref.MajorType = 5
                                    HP.BinMidSkipType = 0
                                    ComputeBinTicks(Axs, HP)
                                    Axs.Ref.MajorType = tempA
                                    HP.BinMidSkipType = tempB
                                Case 0
                                    Call AxisHelper.SetMajorTicksAuto(0.0#, Axs)
                            End Select
                        Case 4, 5
                            ComputeBinTicks(Axs, HP)
                        Case 1
                            Call AxisHelper.SetMajorTicksByCount(0.0#, Axs)
                        Case 2
                            Call AxisHelper.SetMajorTicksByIncrement(0.0#, Axs)
                        Case 3
                            Call AxisHelper.SetMajorTicksFromList(0.0#, Axs)
                    End Select
                    Select Case Axs.Ref.MinorType
                        Case 0
                            ' Automatic minor counts shrink as the major ticks get denser. Two
                            ' majors get 9 minors, three get 5, four to seven get 4, eight get 2,
                            ' and any other count gets 1.
                            Select Case Axs.Ref.MajorCount
                                Case 2
                                    Axs.Ref.MinorCount = 9
                                Case 3
                                    Axs.Ref.MinorCount = 5
                                Case 4
                                    Axs.Ref.MinorCount = 4
                                Case 5
                                    Axs.Ref.MinorCount = 4
                                Case 6
                                    Axs.Ref.MinorCount = 4
                                Case 7
                                    Axs.Ref.MinorCount = 4
                                Case 8
                                    Axs.Ref.MinorCount = 2
                                Case Else
                                    Axs.Ref.MinorCount = 1
                            End Select
                    End Select
                    ' The sizes are reset before the loop so the result reflects only the current
                    ' labels. Each label is measured by placing its text into the shared Label and
                    ' measuring that.
                    Axs.Ref.LabHeight = 0.0#
                    Axs.Ref.LabWidth = 0.0#
                    For II = 1 To Axs.Ref.MajorCount
                        Axs.Ref.Label.Text = Axs.Ref.RefLab(II)
                        ChartRenderer2.MeasureTextLine(Axs.Ref.Label, bFloat, bFloat2, G)
                        If Axs.Ref.LabWidth < bFloat Then Axs.Ref.LabWidth = bFloat
                        If Axs.Ref.LabHeight < bFloat2 Then Axs.Ref.LabHeight = bFloat2
                    Next II
                End If
                Select Case Axs.Ref.MinorType
                    Case 0, 1
                        AxisScaling.AddMinorTicks(Axs)
                    Case 3
                        AxisScaling.SetExplicitMinorTicks(Axs)
                End Select
            Case 2
                fltWidest = 0.0#
                If Axs.Ref.Type = 0 Then
                    ' On the log path Minimum and Maximum are whole exponents, with one tick per
                    ' exponent. For Minimum 0 and Maximum 3 that gives 4 ticks, at 0, 1, 2 and 3.
                    Axs.Ref.MajorCount = CInt((Axs.Ref.Maximum - Axs.Ref.Minimum) + 1.0#)
                    Axs.Ref.NumRefs = Axs.Ref.MajorCount
                    ReDim Axs.Ref.RefLab(Axs.Ref.MajorCount), Axs.Ref.RefValue(Axs.Ref.MajorCount)
                    ' The base is LogBaseId plus 2, so an id of 0 gives base 2 and an id of 8
                    ' gives base 10.
                    LogBase = Axs.LogBaseId + 2
                    For II = 1 To Axs.Ref.MajorCount
                        If II = Axs.Ref.MajorCount Then
                            bInt = CInt(Axs.Ref.Maximum)
                        Else
                            bInt = CInt(Axs.Ref.Maximum - (Axs.Ref.MajorCount - II))
                        End If
                        Axs.Ref.RefValue(II) = bInt
                        If Axs.LogFormat = 0 Then
                            ' With LogFormat 0 the label is the computed power written out, as
                            ' long as the exponent is below 300. Above that a fixed table string
                            ' is used instead.
                            If bInt < 300.0# Then
                                bTextString = Trim(CStr(LogBase ^ bInt))
                            Else
                                bTextString = StringTable.ReadString(565819)
                            End If
                        Else
                            ' For the other format, the exponent is measured at half the label
                            ' font size and the widest result is kept in fltWidest. The label
                            ' itself is the base, a table string and the exponent joined together.
                            Axs.Ref.Label.Text = bInt.ToString()
                            SavedSize = Axs.Ref.Label.Font.Size
                            Axs.Ref.Label.Font.Size = CInt(Axs.Ref.Label.Font.Size * 0.5)
                            ChartRenderer2.MeasureTextLine(Axs.Ref.Label, bFloat, bFloat2, G)
                            ' The font size is put back right after measuring so the half size
                            ' never reaches the drawn labels.
                            Axs.Ref.Label.Font.Size = CInt(SavedSize)
                            If fltWidest < bFloat Then fltWidest = bFloat
                            bTextString = LogBase.ToString() + StringTable.ReadString(392393) + bInt.ToString()
                        End If
                        Axs.Ref.RefLab(II) = bTextString
                    Next II
                End If
                Axs.Ref.LabHeight = 0.0#
                Axs.Ref.LabWidth = 0.0#
                If Axs.LogFormat = 0 Then
                    For II = 1 To Axs.Ref.MajorCount
                        Axs.Ref.Label.Text = Axs.Ref.RefLab(II)
                        ChartRenderer2.MeasureTextLine(Axs.Ref.Label, bFloat, bFloat2, G)
                        If Axs.Ref.LabWidth < bFloat Then Axs.Ref.LabWidth = bFloat
                        If Axs.Ref.LabHeight < bFloat2 Then Axs.Ref.LabHeight = bFloat2
                    Next II
                Else
                    BaseValue = Axs.LogBaseId + 2
                    Axs.Ref.Label.Text = BaseValue.ToString()
                    ChartRenderer2.MeasureTextLine(Axs.Ref.Label, bFloat, bFloat2, G)
                    ' In the base-and-exponent format the label width is the measured base text
                    ' plus the widest half-size exponent, and the height comes from the base
                    ' alone.
                    Axs.Ref.LabWidth = bFloat + fltWidest
                    Axs.Ref.LabHeight = bFloat2
                End If
                AxisScaling.AddLogMinorTicks(Axs)
        End Select
    End Sub
    ''' <summary>
    ''' Draws a vertical line at each group's mean, running from the bottom to the top of the plot
    ''' area. HP is passed ByVal, so the edge values assigned here do not reach the caller.
    ''' </summary>
    Public Sub DrawMeanLines(ByVal D As LineFillType, ByVal HP As HistoParmsType, ByVal MP As MetaType, ByRef G As Graphics)
        If HP.N < 1 Then Exit Sub
        Dim Yvalue, XvalueF As Integer
        Dim Length As Double
        Dim SX As SymbolGroupsStructure
        Dim KK, NG As Integer
        HP.VertHort = 1
        HP.TopEdge = MP.AxisLoc(2)
        HP.BottomEdge = MP.AxisLoc(3)
        HP.LeftEdge = MP.AxisLoc(0)
        HP.RightEdge = MP.AxisLoc(1)
        Length = System.Math.Abs(HP.RightEdge - HP.LeftEdge)
        Dim Xfac As Double
        Dim MedianXval As Integer
        Dim range As Double = Math.Abs(MP.Max(MP.XAxisIndex) - MP.Min(MP.XAxisIndex))
        ' A zero data range is replaced by 1 so the scale factor never divides by zero.
        If range = 0.0# Then range = 1.0#
        If range > 0.0# Then
            Xfac = Length / range
        Else
            Xfac = 0.0#
        End If
        ' Both ends are pulled in by half the border line width so the mean line meets the
        ' border's inner edge.
        Yvalue = CInt(HP.BottomEdge + (HP.Histo.Border.Line.Group(0).Style.Width / 2.0#))
        XvalueF = CInt(HP.TopEdge - (HP.Histo.Border.Line.Group(0).Style.Width / 2.0#))
        KK = 1
        ' With no active groups only entry 0 of Means is drawn. Otherwise groups 1 through
        ' NumGroupsActive are drawn, and entry 0 is skipped.
        If HP.NumGroupsActive = 0 Then KK = 0
        For NG = KK To HP.NumGroupsActive
            If HP.Means(NG) <> -1.7E+308 Then
                ' Maps the mean to a pixel column as LeftEdge + (mean - Min) * Xfac. With LeftEdge
                ' 100, a 400-pixel width, data from 0 to 50 and a mean of 25, the line lands at
                ' 300.
                MedianXval = CInt(HP.LeftEdge + ((HP.Means(NG) - MP.Min(MP.XAxisIndex)) * Xfac))
                AxisScaling.DrawLineWithSymbols(16, MedianXval, Yvalue, MedianXval, XvalueF, D.Border.Line, SX, G)
            End If
        Next NG
    End Sub
    ''' <summary>
    ''' Turns the bin limit strings into numbers. Each limit is first reset to the unset sentinel,
    ''' so a non-numeric string or a BinType other than 1 or 2 leaves it unset.
    ''' </summary>
    Public Sub ParseBinLimits(ByRef HP As HistoParmsType)
        HP.BinIntMin = -1.7E+308
        HP.BinNumMin = -1.7E+308
        HP.BinNumMax = -1.7E+308
        Select Case HP.BinType
            Case 2
                If IsNumeric(HP.BinIntMinStr) Then HP.BinIntMin = CDbl(HP.BinIntMinStr)
            Case 1
                If IsNumeric(HP.BinNumMinStr) Then HP.BinNumMin = CDbl(HP.BinNumMinStr)
                If IsNumeric(HP.BinNumMaxStr) Then HP.BinNumMax = CDbl(HP.BinNumMaxStr)
        End Select
    End Sub
    ''' <summary>
    ''' Prepares an axis for layout. It records which axis this is, copies the input tick counts,
    ''' and hands the limit and reference-point strings to the parsers.
    ''' </summary>
    Public Sub ApplyAxisParameters(ByVal N As Integer, ByRef Axs As AxisParmsType)
        Axs.WhichAxis = N
        Axs.Ref.MajorCount = Axs.Ref.MajorCountIn
        Axs.Ref.MinorCount = Axs.Ref.MinorCountIn
        Select Case Axs.Scale
            ' Scale 0 gets reference type 1, and every other scale gets type 0, the type for which
            ' LayoutAxisLabels generates ticks.
            Case 0
                Axs.Ref.Type = 1
            Case Else
                Axs.Ref.Type = 0
        End Select
        NumberParser.ParseNumberOrDate(Axs.Ref.MaxHold, Axs.Ref.MaxPlot)
        Axs.Ref.MaxLine = AxisScaling.ParseLimitValue(Axs.Ref.MaxLineStr)
        NumberParser.ParseNumberOrDate(Axs.Ref.MinHold, Axs.Ref.MinPlot)
        Axs.Ref.MinLine = AxisScaling.ParseLimitValue(Axs.Ref.MinLineStr)
        ' Reference points are parsed only for major tick types 1, 2, 4 and 5. Every other type
        ' has them cleared to the unset sentinel.
        Select Case Axs.Ref.MajorType
            Case 4, 5
                NumberParser.ParseNumberOrDate(Axs.Ref.MaxRefPtStr, Axs.Ref.MaxRefPt)
                NumberParser.ParseNumberOrDate(Axs.Ref.MinRefPtStr, Axs.Ref.MinRefPt)
            Case 1, 2
                NumberParser.ParseNumberOrDate(Axs.Ref.MaxRefPtStr, Axs.Ref.MaxRefPt)
                NumberParser.ParseNumberOrDate(Axs.Ref.MinRefPtStr, Axs.Ref.MinRefPt)
            Case Else
                Axs.Ref.MaxRefPt = -1.7E+308
                Axs.Ref.MinRefPt = -1.7E+308
        End Select
    End Sub
    ''' <summary>
    ''' Edits two axes and the bin skip settings through a modal dialog. The dialog works on clones,
    ''' and the results are copied back only when it was not cancelled.
    ''' </summary>
    Public Sub ShowAxisEditor(ByRef A1 As AxisParmsType, ByRef A2 As AxisParmsType, ByRef HP As HistoParmsType, ByVal nSide As Integer, ByVal nDirection As Integer, ByRef Title As String, ByVal nItem As Integer)
        Dim OldA1 As Object = A1.Clone
        Dim A1Sav As AxisParmsType = CType(OldA1, AxisParmsType)
        Dim OldA2 As Object = A2.Clone
        Dim A2Sav As AxisParmsType = CType(OldA2, AxisParmsType)
        Dim NC As ZENDEZO.TicksHistoFrm = AppHost.Forms.TicksHistoFrm
        NC.wrkTitle = Title
        NC.wrkAxs1 = CType(A1.Clone, AxisParmsType)
        NC.wrkAxs2 = CType(A2.Clone, AxisParmsType)
        NC.wrkSide = nSide
        NC.wrkDirection = nDirection
        NC.wrkBinBndSkipType = HP.BinBndSkipType
        NC.wrkBinBndSkipCount = HP.BinBndSkipCount
        NC.wrkBinMidSkipType = HP.BinMidSkipType
        NC.wrkBinMidSkipCount = HP.BinMidSkipCount
        NC.HistoSubType = nItem
        Dim RetVal As DialogResult = NC.ShowDialog()
        ' On accept, the edited axes are cloned back, and the four skip settings are copied into
        ' HP only on this branch. On cancel, the axes are restored from the clones saved before
        ' the dialog opened.
        If NC.Cancelled = False Then
            A1 = CType(NC.wrkAxs1.Clone, AxisParmsType)
            A2 = CType(NC.wrkAxs2.Clone, AxisParmsType)
            HP.BinBndSkipCount = NC.wrkBinBndSkipCount
            HP.BinBndSkipType = NC.wrkBinBndSkipType
            HP.BinMidSkipCount = NC.wrkBinMidSkipCount
            HP.BinMidSkipType = NC.wrkBinMidSkipType
        Else
            A1 = CType(A1Sav.Clone, AxisParmsType)
            A2 = CType(A2Sav.Clone, AxisParmsType)
        End If
        ' The form is disposed once its values have been read, so no field may be read from it
        ' after this point.
        NC.Dispose()
        NC = Nothing
    End Sub
    ''' <summary>
    ''' Draws one straight anti-aliased segment using a pen set up from the given line group. It
    ''' draws nothing if any coordinate is negative, and the pen is disposed on both paths.
    ''' </summary>
    Public Sub DrawLineSegment(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByRef LG As LineGroupsStructure, ByRef G As Graphics)
        Dim LineType As Integer
        Dim LP As LinePointsStructure
        Dim P As New Pen(Color.Black, 1.0F)
        Dim XA, XB, YA, YB As Single
        Dim SX As SymbolGroupsStructure
        XA = X1
        XB = X2
        YA = Y1
        YB = Y2
        LineType = 2
        If XA >= 0.0F And XB >= 0.0F And YA >= 0.0F And YB >= 0.0F Then
            ' The bounding and end-point fields receive the same coordinates, and SetLinePen reads
            ' these points together with LG to configure the pen.
            LP.BX1 = XA
            LP.BY1 = YA
            LP.BX2 = XB
            LP.BY2 = YB
            LP.X1 = XA
            LP.X2 = XB
            LP.Y1 = YA
            LP.Y2 = YB
            GeometryMath.SetLinePen(LineType, LG, LP, P, SX)
            G.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            G.DrawLine(P, XA, YA, XB, YB)
        End If
        P.Dispose()
    End Sub
End Module
End Namespace
