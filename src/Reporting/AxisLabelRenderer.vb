' Supports probability-plot rendering with several helpers: sentinel checks against -1.7E+308,
' conversion of percentages through a distribution-coded transform, the CDF and density of a
' distribution chosen by an integer code, axis range and tick-label setup, and drawing of marginal
' borders, positioned text and a confidence band. ComputeAxisRange must run before the drawing
' routines, because RenderBorders and DrawLocationText read the Ref.Minimum and Ref.Maximum it
' writes. DrawConfidenceBand pairs DistributionCdf with DistributionDensity at evenly spaced
' points across the horizontal axis to size the band. ShowProbPlotDialog lets the user edit two
' axes on clones and assigns results to the caller's ByRef variables only after the dialog closes.
Namespace Reporting
Partial Module AxisLabelRenderer

    ''' <summary>
    ''' Returns True when any of the four arguments equals -1.7E+308 exactly. Every argument is
    ''' tested and there is no early exit. Values merely near the sentinel do not count, and neither
    ''' does NaN, because NaN never compares equal. The three- and two-argument overloads below
    ''' apply the same test to fewer values.
    ''' </summary>
    Public Function AnyMissing(ByVal a As Double, ByVal b As Double, ByVal c As Double, ByVal e As Double) As Boolean
        Dim ErrVal As Boolean
        ErrVal = False
        If a = -1.7E+308 Then
            ErrVal = True
        End If
        If b = -1.7E+308 Then
            ErrVal = True
        End If
        If c = -1.7E+308 Then
            ErrVal = True
        End If
        If e = -1.7E+308 Then
            ErrVal = True
        End If
        Return ErrVal
    End Function

    Public Function AnyMissing(ByVal a As Double, ByVal b As Double, ByVal c As Double) As Boolean
        Dim ErrVal As Boolean
        ErrVal = False
        If a = -1.7E+308 Then
            ErrVal = True
        End If
        If b = -1.7E+308 Then
            ErrVal = True
        End If
        If c = -1.7E+308 Then
            ErrVal = True
        End If
        Return ErrVal
    End Function

    Public Function AnyMissing(ByVal a As Double, ByVal b As Double) As Boolean
        Dim ErrVal As Boolean
        ErrVal = False
        If a = -1.7E+308 Then
            ErrVal = True
        End If
        If b = -1.7E+308 Then
            ErrVal = True
        End If
        Return ErrVal
    End Function

    ''' <summary>
    ''' Divides the percentage by 100 before the transform, so a Percent of 25 reaches
    ''' ApplyDistributionTransform as 0.25. Distribution and Shape are passed through unchanged.
    ''' </summary>
    Public Function ScaledQuantile(ByVal Distribution As Integer, ByVal Percent As Double, ByVal Shape As Double) As Double
        Return DistributionFunctions.ApplyDistributionTransform(Distribution, Percent / 100.0, Shape)
    End Function

    ''' <summary>
    ''' Drops the sign of Percent, rounds the distance to 100 down to a power of ten with
    ''' DecimalScale, and subtracts that from 100. Example: 97 or -97 gives a margin of 3,
    ''' DecimalScale(3) is 1, so the result is 99. For 99.5 the margin is 0.5, DecimalScale gives
    ''' 0.1 and the result is 99.9. A Percent of 0 returns 100 directly, and 100 also returns 100
    ''' because DecimalScale(0) is 0.
    ''' </summary>
    Public Function ReversePercentile(ByVal Percent As Double) As Double
        Dim OppoPercent As Double, Margin As Double
        OppoPercent = System.Math.Abs(Percent)
        Margin = 100 - OppoPercent
        ReversePercentile = 1
        If OppoPercent = 0 Then
            ReversePercentile = 100
        Else
            ReversePercentile = 100 - DecimalScale(Margin)
        End If
        Return ReversePercentile
    End Function

    ''' <summary>
    ''' Returns the first value in 100, 10, 1, 0.1, ... that is strictly below the magnitude of d4,
    ''' or 0 when d4 is 0. Examples: 3 gives 1; 100 gives 10 because the test is strict; 0.5 gives
    ''' 0.1; anything above 100 gives 100 at once. The sign of d4 is ignored. The loop stops after
    ''' 100 divisions with no final check, so tiny nonzero magnitudes up to about 1E-97 come back as
    ''' about 1E-98.
    ''' </summary>
    Public Function DecimalScale(ByVal d4 As Double) As Double
        Dim d1, d2 As Double
        Dim ddi, aid As Integer

        ' Steps down from 100 by powers of ten until the result is below the magnitude of the value
        d1 = System.Math.Abs(d4)
        d2 = 100
        aid = 1
        If d4 < 0 Then aid = 0
        If d1 = 0 Then
            d2 = 0
        Else
            For ddi = 1 To 100
                If d2 < d1 Then
                    Exit For
                End If
                d2 /= 10
            Next ddi
        End If
        Return d2

    End Function

    ''' <summary>
    ''' Maps x to a cumulative value for the distribution code. Codes 1 and 8 use NormalCdf, 2 is 1
    ''' - exp(-exp(x)), 4 is 1 - exp(-x), and 7 is 2 * NormalCdf(x) - 1. Code 3 or any unlisted code
    ''' returns x itself. No clamping is applied, so for code 4 a negative x gives a negative
    ''' result. Example: code 4 with x = 1 gives 1 - exp(-1), about 0.632.
    ''' </summary>
    Public Function DistributionCdf(ByVal Distribution As Integer, ByVal x As Double, ByVal Shape As Double) As Double
        Dim xtemp As Double
        ' This calculates the area to the left of X for the given distribution.
        xtemp = x
        Select Case Distribution
            Case 1, 8
                'normal
                DistributionCdf = DistributionFunctions.NormalCdf(xtemp)

            Case 2
                'Extreme Value, smallest value
                DistributionCdf = 1.0 - System.Math.Exp(-System.Math.Exp(xtemp))

            Case 3
                'uniform
                DistributionCdf = xtemp

            Case 4
                'exponential
                DistributionCdf = 1.0 - System.Math.Exp(-xtemp)

            Case 5
                'weibull shape=3
                xtemp = xtemp * xtemp * xtemp
                DistributionCdf = DistributionFunctions.RegularizedGammaP(xtemp, Shape)

            Case 6
                'chi-squared df=shape
                xtemp = xtemp * xtemp * xtemp / 2.0
                DistributionCdf = DistributionFunctions.RegularizedGammaP(xtemp, Shape)

            Case 7
                'Rayleigh
                DistributionCdf = DistributionFunctions.NormalCdf(xtemp) * 2.0 - 1.0

            Case Else
                DistributionCdf = xtemp

        End Select
        Return DistributionCdf

    End Function

    ''' <summary>
    ''' Returns the density for the same codes, boxed as Object, so callers convert it with CDbl.
    ''' For codes 2, 3 and 4 the formula is the x-derivative of the matching DistributionCdf
    ''' expression. Codes 5 and 6 are too when ShapeLogGamma holds ln Gamma(Shape), since
    ''' subtracting it inside Exp divides by Gamma(Shape). A code outside 1 to 8 leaves PDF at 0.
    ''' </summary>
    Public Function DistributionDensity(ByVal Distribution As Integer, ByVal x As Double, ByVal Shape As Double, ByVal ShapeLogGamma As Double) As Object
        Dim PDF As Double

        Select Case Distribution
            Case 1, 8
                'normal
                PDF = 0.398942280402 * System.Math.Exp(-x / 2.0 * x)

            Case 2
                'Extreme value, smallest
                PDF = System.Math.Exp(x) * System.Math.Exp(-System.Math.Exp(x))

            Case 3
                'uniform
                PDF = 1.0

            Case 4
                'exponential
                PDF = System.Math.Exp(-x)

            Case 5
                'weibull shape = 3
                PDF = 3.0 * System.Math.Pow(x, 3.0 * Shape - 1.0) * System.Math.Exp(-(x * x * x + ShapeLogGamma))

            Case 6
                'chi-squared
                PDF = 3.0 * System.Math.Pow(x, 3.0 * Shape - 1.0) * System.Math.Exp(-(x * x * x / 2.0 + ShapeLogGamma))
                ' The 2^-Shape factor comes from differentiating the gamma term at x³/2: the chain
                ' rule contributes 3x²/2, and (x³/2)^(Shape-1) contributes 2^(1-Shape), which
                ' together leave 2^-Shape.
                PDF *= System.Math.Pow(2.0, -Shape)

            Case 7
                'rayleigh
                PDF = 0.398942280402 * System.Math.Exp(-x / 2.0 * x)
                ' Doubling mirrors the factor 2 in the code 7 branch of DistributionCdf.
                PDF = PDF + PDF

        End Select
        Return PDF
    End Function

    ''' <summary>
    ''' Opens the tick and number dialog on clones of both axes. The form's Cancelled flag decides
    ''' the outcome, not the DialogResult returned by ShowDialog. When the dialog is not cancelled,
    ''' the form's edited axes are cloned into the ByRef parameters; otherwise, clones of the copies
    ''' saved on entry are assigned. The form's axes must be read before Dispose is called.
    ''' PlotTitle is passed ByRef but only read here.
    ''' </summary>
    Public Sub ShowProbPlotDialog(ByRef FirstAxis As LegendStructures.AxisParmsType, ByRef SecondAxis As LegendStructures.AxisParmsType, ByVal FirstIndex As Integer, ByVal SecondIndex As Integer, ByRef PlotTitle As String, ByVal DisplayMode As Integer)
        Dim SaveFirst As LegendStructures.AxisParmsType, SaveSecond As LegendStructures.AxisParmsType
        SaveFirst = CType(FirstAxis.Clone(), LegendStructures.AxisParmsType)
        SaveSecond = CType(SecondAxis.Clone(), LegendStructures.AxisParmsType)
        Dim frm As ZENDEZO.TicksProbPlotNumberFrm = AppHost.Forms.CreateTicksProbPlotNumberFrm()
        frm.PlotTitle = PlotTitle
        frm.FirstAxis = CType(FirstAxis.Clone(), LegendStructures.AxisParmsType)
        frm.SecondAxis = CType(SecondAxis.Clone(), LegendStructures.AxisParmsType)
        frm.FirstIndex = FirstIndex
        frm.SecondIndex = SecondIndex
        frm.DisplayMode = DisplayMode
        Dim result As DialogResult = frm.ShowDialog()
        If Not frm.Cancelled Then
            FirstAxis = CType(frm.FirstAxis.Clone(), LegendStructures.AxisParmsType)
            SecondAxis = CType(frm.SecondAxis.Clone(), LegendStructures.AxisParmsType)
        Else
            FirstAxis = CType(SaveFirst.Clone(), LegendStructures.AxisParmsType)
            SecondAxis = CType(SaveSecond.Clone(), LegendStructures.AxisParmsType)
        End If
        frm.Dispose()
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Sets the axis range and the tick arrays from the major and minor tick structures, and
    ''' requires DataMinNice and DataMaxNice to be computed already. Up to EnsureOrderedRange the
    ''' range only widens. It starts at the nice data extremes and then takes in MinLine/MaxLine and
    ''' MinPlot/MaxPlot unless they hold -1.7E+308. Next it takes in the first and last X of the
    ''' major ticks, then of the minor ticks. Example: nice data 0 to 50, MaxPlot 60 and major ticks
    ''' from 0 to 70 yield a maximum of 70.
    ''' </summary>
    Public Sub ComputeAxisRange(ByVal MajorStruct As LegendStructures.MetaRefNumbersType, ByVal MinorStruct As LegendStructures.MetaRefNumbersType, ByRef Axis As LegendStructures.AxisParmsType)
        Dim Maximum As Double, Minimum As Double
        Dim j As Integer, Percent() As Double, i As Integer
        'This will assume that the axis has already been
        'scaled and the extrema are determined.  That
        'has to be done first.
        'In here, we will set the minimum and maximum
        'for the axis.
        Axis.Ref.Minimum = Axis.Ref.DataMinNice
        Axis.Ref.Maximum = Axis.Ref.DataMaxNice
        ' MaxLine and MinLine are also skipped when they equal
        ' GlobalSettings.UpdateTimestampValue. MaxPlot and MinPlot are checked only against
        ' -1.7E+308.
        If Axis.Ref.MaxLine <> -1.7E+308 And Axis.Ref.MaxLine <> GlobalSettings.UpdateTimestampValue Then
            Axis.Ref.Maximum = SpecialFunctions.rMax(Axis.Ref.DataMaxNice, Axis.Ref.MaxLine)
        End If
        If Axis.Ref.MaxPlot <> -1.7E+308 Then Axis.Ref.Maximum = SpecialFunctions.rMax(Axis.Ref.Maximum, Axis.Ref.MaxPlot)
        If Axis.Ref.MinLine <> -1.7E+308 And Axis.Ref.MinLine <> GlobalSettings.UpdateTimestampValue Then
            Axis.Ref.Minimum = SpecialFunctions.rMin(Axis.Ref.DataMinNice, Axis.Ref.MinLine)
        End If
        If Axis.Ref.MinPlot <> -1.7E+308 Then Axis.Ref.Minimum = SpecialFunctions.rMin(Axis.Ref.Minimum, Axis.Ref.MinPlot)
        ' Make allowances for major ticks
        Axis.Ref.NMajor = MajorStruct.NumTicks
        ' Tick arrays are 1-based and only X(1) and X(NumTicks) are read, so the widening relies
        ' on those entries being the smallest and largest ticks. A NumTicks of 0 leaves the range
        ' as set above.
        If MajorStruct.NumTicks >= 1 Then
            Minimum = MajorStruct.X(1)
            Maximum = MajorStruct.X(MajorStruct.NumTicks)
            If Minimum <> -1.7E+308 Then Axis.Ref.Minimum = SpecialFunctions.rMin(Axis.Ref.Minimum, Minimum)
            If Maximum <> -1.7E+308 Then Axis.Ref.Maximum = SpecialFunctions.rMax(Axis.Ref.Maximum, Maximum)
        End If
        ' Make allowances for minor ticks
        Axis.Ref.NMinor = MinorStruct.NumTicks
        If MinorStruct.NumTicks >= 1 Then
            Minimum = MinorStruct.X(1)
            Maximum = MinorStruct.X(MinorStruct.NumTicks)
            If Minimum <> -1.7E+308 Then Axis.Ref.Minimum = SpecialFunctions.rMin(Axis.Ref.Minimum, Minimum)
            If Maximum <> -1.7E+308 Then Axis.Ref.Maximum = SpecialFunctions.rMax(Axis.Ref.Maximum, Maximum)
        End If
        CurveFitting.EnsureOrderedRange(Axis.Ref.Minimum, Axis.Ref.Maximum)
        ' In automatic mode, numeric major labels are parsed into a 1-based array and passed to
        ' SetAutoDecimals. For the percentage category they are divided by 100, so a label "25"
        ' becomes 0.25. Slot 0 and any non-numeric label stay 0. Otherwise the custom decimal
        ' count is used. SetAutoDec runs in both cases, after NumDecimals is final.
        If Axis.Ref.Format.DecimalsAuto = True Then
            ReDim Percent(MajorStruct.NumTicks)
            If Axis.Ref.Format.NumFormatCategory = ZENDEZO.Enums._NumFormatCategory.Percentage Then
                For i = 1 To MajorStruct.NumTicks
                    If IsNumeric(MajorStruct.Lab(i)) Then Percent(i) = CDbl(MajorStruct.Lab(i)) / 100.0
                Next i
            Else
                For i = 1 To MajorStruct.NumTicks
                    If IsNumeric(MajorStruct.Lab(i)) Then Percent(i) = CDbl(MajorStruct.Lab(i))
                Next i
            End If
            AxisHelper.SetAutoDecimals(MajorStruct.NumTicks, Percent, Axis.Ref.Format)
        Else
            Axis.Ref.Format.NumDecimals = Axis.Ref.Format.NumCustomDecimals
        End If
        Axis.Ref.Format.SetAutoDec()
        '   THIS SECTION STORES PROGRAMMER SPECIFIED AXIS TICKS AND
        '   LABELS INTO THE STRUCTURES.
        Axis.Ref.NumRefs = MajorStruct.NumTicks
        Axis.Ref.MajorCount = MajorStruct.NumTicks
        ReDim Axis.Ref.RefValue(Axis.Ref.NumRefs)
        ReDim Axis.Ref.RefLab(Axis.Ref.NumRefs)
        For j = 1 To Axis.Ref.NumRefs
            Axis.Ref.RefValue(j) = MajorStruct.X(j)
            Try
                If Axis.Ref.Format.NumFormatCategory = ZENDEZO.Enums._NumFormatCategory.Percentage Then
                    Axis.Ref.RefLab(j) = ListSamples.FormatVariant(CDbl(MajorStruct.Lab(j)) / 100.0, Axis.Ref.Format)
                Else
                    Axis.Ref.RefLab(j) = ListSamples.FormatVariant(CDbl(MajorStruct.Lab(j)), Axis.Ref.Format)
                End If
            Catch ex As Exception
                Axis.Ref.RefLab(j) = MajorStruct.Lab(j)
            End Try
        Next j
        ' Minor ticks contribute positions only; they get no labels, and MinorValue follows the
        ' same 1-based sizing.
        Axis.Ref.MinorCount = MinorStruct.NumTicks
        Axis.Ref.NumMinorValues = Axis.Ref.MinorCount
        ReDim Axis.Ref.MinorValue(MinorStruct.NumTicks)
        For i = 1 To Axis.Ref.MinorCount
            Axis.Ref.MinorValue(i) = MinorStruct.X(i)
        Next i


    End Sub

    ''' <summary>
    ''' Ranks the point values needed by active marginal borders, then draws each border whose
    ''' Active is 1 or 2. Vertical borders use Y values unscaled through Axis(0), span Axis(0)'s Ref
    ''' range, and sit between AxisLoc(2) and AxisLoc(3). Horizontal borders use X values unscaled
    ''' through Axis(2) but take their range from Axis(3), and sit between AxisLoc(0) and
    ''' AxisLoc(1). Dot borders get N and the range only, while density-trace, histogram and box
    ''' borders also get NumGroups.
    ''' </summary>
    Public Sub RenderBorders(ByVal ProbPlot As ProbPlotType, ByVal Pts() As LegendStructures.PlotArrayType, ByRef rGraphSpace As Graphics)
        Dim TempX() As Double, w As Integer, rank() As Integer, TempY() As Double, TempXR() As Integer, TempYR() As Integer, yRank() As Integer, N As Integer
        ' If a vertical border is selected, then we must sort the Y values
        If ProbPlot.BorderDotVert.Active + ProbPlot.BorderBoxVert.Active + ProbPlot.BorderHistoVert.Active + ProbPlot.BorderDTraceVert.Active <> 0 Then
            ReDim TempY(ProbPlot.PlotData.PointCount)
            ReDim yRank(ProbPlot.PlotData.PointCount)
            ReDim TempYR(ProbPlot.PlotData.PointCount)
            For N = 1 To ProbPlot.PlotData.PointCount
                TempY(N) = PlotFormFactory.UnscaleValue(Pts(N).Y, ProbPlot.Axis(0).Scale, ProbPlot.Axis(0).LogBaseId)
            Next N
            ' yRank receives point indices from ArgSortDoubles. The group array is then rebuilt
            ' through it, so TempYR(N) is the group of the point at rank N.
            ArraySorter.ArgSortDoubles(ProbPlot.PlotData.PointCount, TempY, yRank)
            For N = 1 To ProbPlot.PlotData.PointCount
                TempYR(N) = Pts(yRank(N)).Group
            Next N
        End If
        ' If a horizontal border is selected, then we must sort the X values
        If ProbPlot.BorderDotHort.Active + ProbPlot.BorderBoxHort.Active + ProbPlot.BorderHistoHort.Active + ProbPlot.BorderDTraceHort.Active <> 0 Then
            ReDim TempX(ProbPlot.PlotData.PointCount)
            ReDim rank(ProbPlot.PlotData.PointCount)
            ReDim TempXR(ProbPlot.PlotData.PointCount)
            For w = 1 To ProbPlot.PlotData.PointCount
                TempX(w) = PlotFormFactory.UnscaleValue(Pts(w).X, ProbPlot.Axis(2).Scale, ProbPlot.Axis(2).LogBaseId)
                TempXR(w) = Pts(w).Group
            Next w
            ' Same ranking for X. The group array is refilled here in ranked order, replacing the
            ' point-order values written in the loop above.
            ArraySorter.ArgSortDoubles(ProbPlot.PlotData.PointCount, TempX, rank)
            For w = 1 To ProbPlot.PlotData.PointCount
                TempXR(w) = Pts(rank(w)).Group
            Next w
        End If
        Select Case ProbPlot.BorderDotVert.Active
            Case 1, 2
                ProbPlot.BorderDotVert.N = ProbPlot.PlotData.PointCount
                ProbPlot.BorderDotVert.XMin = ProbPlot.Axis(0).Ref.Minimum
                ProbPlot.BorderDotVert.XMax = ProbPlot.Axis(0).Ref.Maximum
                ProbPlot.BorderDotVert.Bound1 = ProbPlot.Meta.AxisLoc(2)
                ProbPlot.BorderDotVert.Bound2 = ProbPlot.Meta.AxisLoc(3)
                BorderRenderer.DrawDotBorder(ProbPlot.BorderDotVert, ProbPlot.Meta, TempY, yRank, TempYR, ProbPlot.Symbols, rGraphSpace)
        End Select
        Select Case ProbPlot.BorderDotHort.Active
            Case 1, 2
                ProbPlot.BorderDotHort.N = ProbPlot.PlotData.PointCount
                ProbPlot.BorderDotHort.XMin = ProbPlot.Axis(3).Ref.Minimum
                ProbPlot.BorderDotHort.XMax = ProbPlot.Axis(3).Ref.Maximum
                ProbPlot.BorderDotHort.Bound1 = ProbPlot.Meta.AxisLoc(0)
                ProbPlot.BorderDotHort.Bound2 = ProbPlot.Meta.AxisLoc(1)
                BorderRenderer.DrawDotBorder(ProbPlot.BorderDotHort, ProbPlot.Meta, TempX, rank, TempXR, ProbPlot.Symbols, rGraphSpace)
        End Select


        Select Case ProbPlot.BorderDTraceVert.Active
            Case 1 To 2
                ProbPlot.BorderDTraceVert.N = ProbPlot.PlotData.PointCount
                ProbPlot.BorderDTraceVert.NumGroups = ProbPlot.PlotData.NumGroups
                ProbPlot.BorderDTraceVert.XMin = ProbPlot.Axis(0).Ref.Minimum
                ProbPlot.BorderDTraceVert.XMax = ProbPlot.Axis(0).Ref.Maximum
                ProbPlot.BorderDTraceVert.Bound1 = ProbPlot.Meta.AxisLoc(2)
                ProbPlot.BorderDTraceVert.Bound2 = ProbPlot.Meta.AxisLoc(3)
                BorderRenderer.DrawDensityTraceBorder(ProbPlot.BorderDTraceVert, ProbPlot.Meta, TempY, yRank, TempYR, ProbPlot.Symbols, rGraphSpace)
        End Select
        Select Case ProbPlot.BorderDTraceHort.Active
            Case 1 To 2
                ProbPlot.BorderDTraceHort.N = ProbPlot.PlotData.PointCount
                ProbPlot.BorderDTraceHort.NumGroups = ProbPlot.PlotData.NumGroups
                ProbPlot.BorderDTraceHort.XMin = ProbPlot.Axis(3).Ref.Minimum
                ProbPlot.BorderDTraceHort.XMax = ProbPlot.Axis(3).Ref.Maximum
                ProbPlot.BorderDTraceHort.Bound1 = ProbPlot.Meta.AxisLoc(0)
                ProbPlot.BorderDTraceHort.Bound2 = ProbPlot.Meta.AxisLoc(1)
                BorderRenderer.DrawDensityTraceBorder(ProbPlot.BorderDTraceHort, ProbPlot.Meta, TempX, rank, TempXR, ProbPlot.Symbols, rGraphSpace)
        End Select


        Select Case ProbPlot.BorderHistoVert.Active
            Case 1 To 2
                ProbPlot.BorderHistoVert.N = ProbPlot.PlotData.PointCount
                ProbPlot.BorderHistoVert.NumGroups = ProbPlot.PlotData.NumGroups
                ProbPlot.BorderHistoVert.XMin = ProbPlot.Axis(0).Ref.Minimum
                ProbPlot.BorderHistoVert.XMax = ProbPlot.Axis(0).Ref.Maximum
                ProbPlot.BorderHistoVert.Bound1 = ProbPlot.Meta.AxisLoc(2)
                ProbPlot.BorderHistoVert.Bound2 = ProbPlot.Meta.AxisLoc(3)
                BorderRenderer.DrawHistogramBorder(ProbPlot.BorderHistoVert, ProbPlot.Meta, TempY, yRank, TempYR, ProbPlot.Symbols, rGraphSpace)
        End Select
        Select Case ProbPlot.BorderHistoHort.Active
            Case 1 To 2
                ProbPlot.BorderHistoHort.N = ProbPlot.PlotData.PointCount
                ProbPlot.BorderHistoHort.NumGroups = ProbPlot.PlotData.NumGroups
                ProbPlot.BorderHistoHort.XMin = ProbPlot.Axis(3).Ref.Minimum
                ProbPlot.BorderHistoHort.XMax = ProbPlot.Axis(3).Ref.Maximum
                ProbPlot.BorderHistoHort.Bound1 = ProbPlot.Meta.AxisLoc(0)
                ProbPlot.BorderHistoHort.Bound2 = ProbPlot.Meta.AxisLoc(1)
                BorderRenderer.DrawHistogramBorder(ProbPlot.BorderHistoHort, ProbPlot.Meta, TempX, rank, TempXR, ProbPlot.Symbols, rGraphSpace)
        End Select

        Select Case ProbPlot.BorderBoxVert.Active
            Case 1 To 2
                ProbPlot.BorderBoxVert.N = ProbPlot.PlotData.PointCount
                ProbPlot.BorderBoxVert.NumGroups = ProbPlot.PlotData.NumGroups
                ProbPlot.BorderBoxVert.XMin = ProbPlot.Axis(0).Ref.Minimum
                ProbPlot.BorderBoxVert.XMax = ProbPlot.Axis(0).Ref.Maximum
                ProbPlot.BorderBoxVert.Bound1 = ProbPlot.Meta.AxisLoc(2)
                ProbPlot.BorderBoxVert.Bound2 = ProbPlot.Meta.AxisLoc(3)
                BorderRenderer.DrawBoxBorder(ProbPlot.BorderBoxVert, ProbPlot.Meta, TempY, yRank, TempYR, ProbPlot.Symbols, rGraphSpace)
        End Select
        Select Case ProbPlot.BorderBoxHort.Active
            Case 1 To 2
                ProbPlot.BorderBoxHort.N = ProbPlot.PlotData.PointCount
                ProbPlot.BorderBoxHort.NumGroups = ProbPlot.PlotData.NumGroups
                ProbPlot.BorderBoxHort.XMin = ProbPlot.Axis(3).Ref.Minimum
                ProbPlot.BorderBoxHort.XMax = ProbPlot.Axis(3).Ref.Maximum
                ProbPlot.BorderBoxHort.Bound1 = ProbPlot.Meta.AxisLoc(0)
                ProbPlot.BorderBoxHort.Bound2 = ProbPlot.Meta.AxisLoc(1)
                BorderRenderer.DrawBoxBorder(ProbPlot.BorderBoxHort, ProbPlot.Meta, TempX, rank, TempXR, ProbPlot.Symbols, rGraphSpace)
        End Select
    End Sub

    ''' <summary>
    ''' Draws a text line only when Active is 1, at a position given by a percentage on AxisY and a
    ''' value on Axis. A LocationH strictly between 0 and 100 goes through ScaledQuantile, with GI
    ''' as the distribution code and ConstantAdd as the shape, and is then unscaled on AxisY. Any
    ''' other parsed value, such as -1.7E+308, centres the text on AxisY's Ref range. Example: "50"
    ''' reaches the transform as 0.5, while "0" or "100" centre the text.
    ''' </summary>
    Public Sub DrawLocationText(ByVal NewText As LegendStructures.TextLineStructure, ByVal Axis As LegendStructures.AxisParmsType, ByVal AxisY As LegendStructures.AxisParmsType, ByVal Meta As LegendStructures.MetaType, ByVal KS As Integer, ByVal GI As Integer, ByVal ConstantAdd As Double, ByRef rGraphSpace As Graphics)
        Dim ImplicitX As Integer, ImplicitY As Integer
        Dim ymn As Single, ymx As Single, xmn As Single, xmx As Single
        Dim rTempCad As Double, rPctY As Double, rTempCae As Double
        Dim TextWidth As Single, TextHeight As Single
        If NewText.Active <> 1 Then Exit Sub
        ' Starts scaling process to plot Text
        ymn = SpecialFunctions.rMin(Meta.AxisLoc(0), Meta.AxisLoc(1))
        ymx = SpecialFunctions.rMax(Meta.AxisLoc(0), Meta.AxisLoc(1))
        xmn = SpecialFunctions.rMin(Meta.AxisLoc(3), Meta.AxisLoc(2))
        xmx = SpecialFunctions.rMax(Meta.AxisLoc(3), Meta.AxisLoc(2))
        rPctY = SpecialFunctions.ParseNumber(NewText.LocationH, -1.7E+308)
        If rPctY > 0.0 And rPctY < 100.0 Then
            rPctY = ScaledQuantile(GI, rPctY, ConstantAdd)
            rTempCad = PlotFormFactory.UnscaleValue(rPctY, AxisY.Scale, AxisY.LogBaseId)
        Else
            ' Force text into center of graph
            rTempCad = (AxisY.Ref.Minimum + AxisY.Ref.Maximum) / 2.0
        End If

        ' LocationV is an array indexed by LayType. A missing array or a non-numeric entry centres
        ' the text on Axis's Ref range instead.
        If NewText.LocationV IsNot Nothing AndAlso IsNumeric(NewText.LocationV(NewText.LayType)) Then
            rTempCae = PlotFormFactory.UnscaleValue(CDbl(NewText.LocationV(NewText.LayType)), Axis.Scale, Axis.LogBaseId)
        Else
            rTempCae = (Axis.Ref.Minimum + Axis.Ref.Maximum) / 2.0
        End If

        ' ImplicitX and ImplicitY come from LinearValue using each axis's Intercept and Slope,
        ' rounded by CInt. Drawing is skipped silently when either falls outside the bounds
        ' computed above.
        ImplicitX = CInt(ChartRenderer2.LinearValue(rTempCad, rTempCad, AxisY.Intercept, AxisY.Slope))
        ImplicitY = CInt(ChartRenderer2.LinearValue(rTempCae, rTempCae, Axis.Intercept, Axis.Slope))
        If ymn <= ImplicitX And ImplicitX <= ymx And xmn <= ImplicitY And ImplicitY <= xmx Then
            ' The text is measured first because DrawTextLine takes the width and height. ShiftH
            ' is added to the horizontal coordinate and ShiftV is subtracted from the vertical
            ' one, both indexed by LayType.
            ChartRenderer2.MeasureTextLine(NewText, TextWidth, TextHeight, rGraphSpace)
            Call PlotFormFactory.DrawTextLine(NewText, TextWidth, TextHeight, ImplicitX + NewText.ShiftH(NewText.LayType), ImplicitY - NewText.ShiftV(NewText.LayType), 4, rGraphSpace)
        End If

    End Sub

    ''' <summary>
    ''' Draws two curves around the line PageWidth + PageHeight * x taken from LofSha, evaluated at
    ''' N + 1 evenly spaced points across Axis(2)'s Ref range. The half-width at each point is z *
    ''' PageHeight / density * sqrt(F * (1 - F) / n). Here F comes from DistributionCdf, density
    ''' from DistributionDensity, n from LofSha.ColumnCount, and z is the absolute NormalQuantile of
    ''' Alpha / 2.
    ''' </summary>
    Public Sub DrawConfidenceBand(ByVal Mn As Integer, ByVal LofColor As Integer, ByRef LofSha As LegendStructures.GroupAccumulator, ByRef rGraphSpace As Graphics, ByVal ProbPlot As ProbPlotType)
        Dim SE As Double, Alpha As Double, FacB As Double, Fac As Double, Fac2 As Double, TVal As Double, LPlLeftD As Double, i As Integer, N As Integer, XX As Double
        Dim LPlLeft() As Double, LPlLowY() As Double, LPlTopY() As Double
        ' TabStopWidth is zeroed on every call, before any early exit.
        LofSha.TabStopWidth = 0.0
        N = ProbPlot.ConfLineIndicator.NumCalcs : Alpha = ProbPlot.ConfLineIndicator.Alpha
        ' Fewer than two evaluation steps draws nothing. Fewer than two columns also zeroes
        ' PageWidth and PageHeight, and because LofSha is ByRef the caller sees those zeroes.
        If N < 2 Then
            Exit Sub
        End If
        If LofSha.ColumnCount < 2 Then
            LofSha.PageWidth = 0.0
            LofSha.PageHeight = 0.0
            Exit Sub
        End If
        ' Taking the absolute value keeps the multiplier positive whichever sign NormalQuantile
        ' returns for Alpha / 2.
        FacB = Alpha / 2.0 : Fac2 = DistributionFunctions.NormalQuantile(FacB) : Fac2 = Math.Abs(Fac2)
        ' Example: a range from 0 to 10 with N = 5 gives a step of 2 and points 0, 2, 4, 6, 8, 10.
        ' A step of 0 or less, which happens when the maximum does not exceed the minimum, exits
        ' before anything is drawn.
        LPlLeftD = (ProbPlot.Axis(2).Ref.Maximum - ProbPlot.Axis(2).Ref.Minimum) / N
        If LPlLeftD <= 0.0 Then Exit Sub
        ReDim LPlLeft(N) : ReDim LPlLowY(N) : ReDim LPlTopY(N)
        For i = 0 To N
            LPlLeft(i) = ProbPlot.Axis(2).Ref.Minimum + i * LPlLeftD
            XX = LofSha.PageWidth + LofSha.PageHeight * LPlLeft(i)
            TVal = DistributionCdf(ProbPlot.ProbParams.Distribution, LPlLeft(i), ProbPlot.ProbParams.Shape)
            Fac = CDbl(DistributionDensity(ProbPlot.ProbParams.Distribution, LPlLeft(i), ProbPlot.ProbParams.Shape, ProbPlot.ProbParams.LogGammaShape))
            ' A zero density would divide by zero, so the half-width becomes 0 and both curves
            ' meet the line at that point. Example with code 3, where F = x and density is 1: at x
            ' = 0.5 with PageHeight 2 and 50 columns, the root is sqrt(0.25 / 50), about 0.0707,
            ' giving about 0.1414 before the z factor.
            If Fac <> 0.0 Then
                SE = LofSha.PageHeight / Fac * Math.Sqrt(TVal * (1 - TVal) / LofSha.ColumnCount)
            Else
                SE = 0.0
            End If
            SE *= Fac2
            LPlTopY(i) = XX + SE
            LPlLowY(i) = XX - SE
        Next i
        ' DRAWS THE LOWER CONFIDENCE LINE
        AxisHelper.DrawSpline(0, N, LPlLeft, LPlLowY, AxisHelper.ResolveLineFormat(LofColor, ProbPlot.ConfLineIndicator.Line, ProbPlot.Symbols), ProbPlot.Meta, rGraphSpace)
        ' DRAWS THE UPPER CONFIDENCE LINE
        AxisHelper.DrawSpline(0, N, LPlLeft, LPlTopY, AxisHelper.ResolveLineFormat(LofColor, ProbPlot.ConfLineIndicator.Line, ProbPlot.Symbols), ProbPlot.Meta, rGraphSpace)
    End Sub


End Module
End Namespace
