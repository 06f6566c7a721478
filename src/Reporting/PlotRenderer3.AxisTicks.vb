' Computes axis limits and tick positions for plots, draws optional text lines and scatter
' symbols, resets legend group records to default settings, and turns accumulated sums into a
' fitted straight line. ComputeAxisRange widens the nice data range to take in reference lines,
' reference points and any explicit tick lists. It then applies fixed plot limits, turns held
' log-scale limits into whole exponents, and passes the result with its hold flags to
' CurveFitting.AdjustAxisRange. ComputeLinearTicks and ComputeNiceTicks both read InMin, InMax,
' Base and TargetTicks from a MetaRefNumbersType and write back a range, interval, decimal count,
' outer bounds and a 1-based tick array. ComputeNiceTicks also widens the spacing when its first
' pass yields 7, 9, 11 or 13 ticks.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports System.Drawing.Color
Imports System.Array
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module PlotRenderer3
    ''' <summary>
    ''' Works on axis.Ref in place: it starts from DataMinNice and DataMaxNice, widens them,
    ''' resolves Minimum and Maximum for Scale 1 or 2, and records which limits were held. Any other
    ''' Scale value leaves Minimum and Maximum as they came in before the final AdjustAxisRange
    ''' call.
    ''' </summary>
    Public Sub ComputeAxisRange(ByRef axis As LegendStructures.AxisParmsType)
        Dim whole As Integer
        ' Bit-style hold flags: 1 means a fixed MinPlot with a non-blank MinHold, and 2 means a
        ' fixed MaxPlot with a non-blank MaxHold. Both together give 3.
        Dim holdFlags As Integer : holdFlags = 0

        Dim logMax As Double
        Dim logMin As Double
        Dim upper As Double : Dim lower As Double : upper = axis.Ref.DataMaxNice : lower = axis.Ref.DataMinNice
        ' Tick counts start at zero and stay zero unless a type-3 tick list is read below.
        axis.Ref.NMajor = 0 : axis.Ref.NMinor = 0
        ' A value of -1.7E+308 marks an entry as not set, so it never widens the range. A MaxLine
        ' equal to GlobalSettings.UpdateTimestampValue is skipped the same way.
        If (axis.Ref.MaxLine <> -1.7E+308) And (axis.Ref.MaxLine <> GlobalSettings.UpdateTimestampValue) Then
            upper = SpecialFunctions.Max(axis.Ref.DataMaxNice, axis.Ref.MaxLine)
        End If
        If axis.Ref.MaxRefPt <> -1.7E+308 Then
            upper = SpecialFunctions.Max(upper, axis.Ref.MaxRefPt)
        End If
        If (axis.Ref.MinLine <> -1.7E+308) And (axis.Ref.MinLine <> GlobalSettings.UpdateTimestampValue) Then
            lower = SpecialFunctions.Min(axis.Ref.DataMinNice, axis.Ref.MinLine)
        End If
        If axis.Ref.MinRefPt <> -1.7E+308 Then
            lower = SpecialFunctions.Min(lower, axis.Ref.MinRefPt)
        End If
        ' With MajorType 3, tick values are read from MajorList into XMajor (1-based, NMajor
        ' entries). The range is widened using the first entry as the low end and the last as the
        ' high end, so the list is expected in ascending order.
        If axis.Ref.MajorType = 3 Then
            PlotDataImport.ReadPlotValues(axis.Ref.MajorList, axis.Ref.NMajor, axis.Ref.XMajor)
            If axis.Ref.NMajor > 0 Then
                upper = SpecialFunctions.Max(upper, axis.Ref.XMajor(axis.Ref.NMajor))
                lower = SpecialFunctions.Min(lower, axis.Ref.XMajor(1))
            End If
        End If
        ' Minor ticks follow the same rule as major ticks: only type 3 reads a list, and only its
        ' first and last entries widen the range.
        If axis.Ref.MinorType = 3 Then
            PlotDataImport.ReadPlotValues(axis.Ref.MinorList, axis.Ref.NMinor, axis.Ref.XMinor)
            If axis.Ref.NMinor > 0 Then
                upper = SpecialFunctions.Max(upper, axis.Ref.XMinor(axis.Ref.NMinor))
                lower = SpecialFunctions.Min(lower, axis.Ref.XMinor(1))
            End If
        End If

        Select Case axis.Scale
            Case 1
                ' A MinPlot left at the unset marker falls back to the widened lower bound.
                ' Otherwise the fixed value wins and counts as held only when MinHold has
                ' non-blank text.
                If axis.Ref.MinPlot = -1.7E+308 Then
                    axis.Ref.Minimum = lower
                Else
                    axis.Ref.Minimum = axis.Ref.MinPlot
                    If VB.Trim(axis.Ref.MinHold) <> "" Then holdFlags = 1
                End If
                If axis.Ref.MaxPlot = -1.7E+308 Then
                    axis.Ref.Maximum = upper
                Else
                    axis.Ref.Maximum = axis.Ref.MaxPlot
                    If VB.Trim(axis.Ref.MaxHold) <> "" Then holdFlags = holdFlags + 2
                End If
            Case 2
                If axis.Ref.MinPlot = -1.7E+308 Then
                    axis.Ref.Minimum = lower
                Else
                    axis.Ref.Minimum = axis.Ref.MinPlot
                    If VB.Trim(axis.Ref.MinHold) <> "" Then holdFlags = 1
                End If
                If axis.Ref.MaxPlot = -1.7E+308 Then
                    axis.Ref.Maximum = upper
                Else
                    axis.Ref.Maximum = axis.Ref.MaxPlot
                    If VB.Trim(axis.Ref.MaxHold) <> "" Then holdFlags = holdFlags + 2
                End If

                ' The log base is derived from the id, so LogBaseId 0 gives base 2 and LogBaseId 8
                ' gives base 10.
                Dim baseValue As Double = axis.LogBaseId + 2
                If holdFlags > 0 Then
                    ' When only one limit is held, the other limit is raised to baseValue as an
                    ' exponent before the logs are taken. With holdFlags 3, neither limit is
                    ' converted here.
                    Select Case holdFlags
                        Case 1
                            axis.Ref.Maximum = baseValue ^ (axis.Ref.Maximum)
                        Case 2
                            axis.Ref.Minimum = baseValue ^ (axis.Ref.Minimum)
                    End Select
                    ' A non-positive maximum has no logarithm, so the exponent range falls back to
                    ' -3 through 0.
                    If axis.Ref.Maximum <= 0.0# Then
                        axis.Ref.Maximum = 0.0#
                        axis.Ref.Minimum = -3.0#
                    Else
                        ' A non-positive minimum is placed three powers of the base below the
                        ' maximum; for example, Maximum 500 in base 10 gives Minimum 0.5.
                        If axis.Ref.Minimum <= 0.0# Then axis.Ref.Minimum = axis.Ref.Maximum / (baseValue ^ 3)
                        logMax = SpecialFunctions.LogToBase(axis.Ref.Maximum, baseValue)
                        logMin = SpecialFunctions.LogToBase(axis.Ref.Minimum, baseValue)
                        ' The minimum exponent is floored, so logMin -0.301 becomes -1 and logMin
                        ' 2.7 becomes 2. From here on, Minimum holds an exponent rather than a
                        ' data value.
                        If logMin < 0.0# Then
                            whole = VB.Int(logMin)
                        ElseIf logMin = 0.0# Then
                            whole = 0
                        Else
                            whole = VB.Int(logMin)
                        End If
                        axis.Ref.Minimum = whole
                        ' A negative logMax is truncated toward zero (-1.5 becomes -1). A positive
                        ' one is rounded up through Int of its negation: 2.699 gives Int(-2.699) =
                        ' -3, which becomes 3. So Maximum 500 and Minimum 0.5 in base 10 end as
                        ' exponents -1 and 3.
                        If logMax < 0.0# Then
                            whole = VB.Fix(logMax)
                        ElseIf logMax = 0.0# Then
                            whole = 0
                        Else
                            whole = VB.Int(-logMax)
                            whole = Math.Abs(whole)
                        End If
                        axis.Ref.Maximum = whole

                    End If
                End If
        End Select
        ' The final range adjustment receives the hold flags so it can tell which limits were
        ' fixed.
        CurveFitting.AdjustAxisRange(axis.Ref.Minimum, axis.Ref.Maximum, holdFlags)
    End Sub

    Public Sub ComputeAxisScale(ByRef axis As LegendStructures.AxisParmsType, ByVal low As Double, ByVal high As Double, ByRef meta As LegendStructures.MetaType)

    End Sub

    ''' <summary>
    ''' Produces evenly spaced ticks that snap outward to multiples of the interval. It also counts
    ''' the ticks that fall inside the input range.
    ''' </summary>
    Public Sub ComputeLinearTicks(ByRef refNumbers As LegendStructures.MetaRefNumbersType)

        refNumbers.S = ""
        Dim span As Double = refNumbers.InMax - refNumbers.InMin
        ' A zero or negative span gets a unit-wide range centred on InMin with three ticks; InMin
        ' 5 gives ticks 4.5, 5 and 5.5.
        If span <= 0.0# Then
            refNumbers.Range = 1.0#
            refNumbers.Interval = 1.0#
            refNumbers.Decimals = 1
            refNumbers.OutMin = refNumbers.InMin - 0.5
            refNumbers.OutMax = refNumbers.InMin + 0.5
            refNumbers.RangeRatio = 1.0#
            refNumbers.NumTicks = 3
            refNumbers.NumActiveTicks = 3
            ReDim refNumbers.X(refNumbers.NumTicks)
            refNumbers.X(1) = refNumbers.OutMin
            refNumbers.X(2) = refNumbers.InMin
            refNumbers.X(3) = refNumbers.OutMax
            Exit Sub
        End If

        ' Range is the input span passed through GetNiceStep with mode 1. Interval is Range split
        ' into TargetTicks - 1 gaps, passed through GetNiceStep with mode 0.
        refNumbers.Range = AxisScaling.GetNiceStep(refNumbers.InMax - refNumbers.InMin, refNumbers.Base, 1)
        refNumbers.Interval = AxisScaling.GetNiceStep(refNumbers.Range / (refNumbers.TargetTicks - 1), refNumbers.Base, 0)
        ' The decimal count is minus the floored log of the interval, clamped at zero. In base 10,
        ' interval 0.25 gives 1 decimal and interval 20 gives 0.
        refNumbers.Decimals = -Math.Floor(AxisScaling.LogBase(refNumbers.Interval, refNumbers.Base))
        If refNumbers.Decimals < 0 Then refNumbers.Decimals = 0
        ' The outer bounds snap outward to interval multiples: InMin 3 and InMax 47 with interval
        ' 10 give 0 and 50.
        refNumbers.OutMin = Math.Floor(refNumbers.InMin / refNumbers.Interval) * refNumbers.Interval
        refNumbers.OutMax = Math.Ceiling(refNumbers.InMax / refNumbers.Interval) * refNumbers.Interval

        ' Did user want more than 1000 tick marks ?
        Dim maxTicks As Integer = (refNumbers.Range / refNumbers.Interval) + 1000.0#
        ' The array is sized for the expected tick count plus 1000 spare slots. It is trimmed once
        ' the loop has run.
        ReDim refNumbers.X(maxTicks)

        Dim tick As Double
        refNumbers.NumTicks = 0
        ' The limit is padded by half an interval so that floating-point drift in the step does
        ' not drop the last tick; 0 to 50 in steps of 10 gives 6 ticks.
        For tick = refNumbers.OutMin To refNumbers.OutMax + 0.5 * refNumbers.Interval Step refNumbers.Interval
            refNumbers.NumTicks = refNumbers.NumTicks + 1
            refNumbers.X(refNumbers.NumTicks) = tick
            If refNumbers.InMin <= tick And tick <= refNumbers.InMax Then refNumbers.NumActiveTicks = refNumbers.NumActiveTicks + 1
        Next
        ' OutMax is taken from the last generated tick so that it matches the accumulated step
        ' exactly.
        refNumbers.OutMax = refNumbers.X(refNumbers.NumTicks)

        ReDim Preserve refNumbers.X(refNumbers.NumTicks)
        ' RangeRatio is the whole-number percentage of the outer range covered by the data; 3 to
        ' 47 inside 0 to 50 gives 88.
        refNumbers.RangeRatio = VB.Int(100.0# * (refNumbers.InMax - refNumbers.InMin) / (refNumbers.OutMax - refNumbers.OutMin))

    End Sub


    ''' <summary>
    ''' Follows the same steps as ComputeLinearTicks, without the active-tick count. It then
    ''' coarsens the interval when the first pass produced an awkward tick count.
    ''' </summary>
    Public Sub ComputeNiceTicks(ByRef refNumbers As LegendStructures.MetaRefNumbersType)
        'More accurate alternative with nonstandard spacing

        refNumbers.S = ""
        Dim span As Double = refNumbers.InMax - refNumbers.InMin
        If span <= 0.0# Then
            refNumbers.Range = 1.0#
            refNumbers.Interval = 1.0#
            refNumbers.Decimals = 1
            refNumbers.OutMin = refNumbers.InMin - 0.5
            refNumbers.OutMax = refNumbers.InMin + 0.5
            refNumbers.RangeRatio = 1.0#
            refNumbers.NumTicks = 3
            ReDim refNumbers.X(refNumbers.NumTicks)
            refNumbers.X(1) = refNumbers.OutMin
            refNumbers.X(2) = refNumbers.InMin
            refNumbers.X(3) = refNumbers.OutMax
            Exit Sub
        End If

        refNumbers.Range = AxisScaling.GetNiceStep(refNumbers.InMax - refNumbers.InMin, refNumbers.Base, 1)
        refNumbers.Interval = AxisScaling.GetNiceStep(refNumbers.Range / (refNumbers.TargetTicks - 1), refNumbers.Base, 0)

        refNumbers.Decimals = Math.Floor(AxisScaling.LogBase(refNumbers.Interval, refNumbers.Base))
        refNumbers.Decimals = -refNumbers.Decimals
        If refNumbers.Decimals < 0 Then refNumbers.Decimals = 0

        refNumbers.OutMin = Math.Floor(refNumbers.InMin / refNumbers.Interval) * refNumbers.Interval
        refNumbers.OutMax = Math.Ceiling(refNumbers.InMax / refNumbers.Interval) * refNumbers.Interval

        ' Did user want more than 1000 tick marks ?
        Dim maxTicks As Integer = (refNumbers.Range / refNumbers.Interval) + 1000.0#
        ReDim refNumbers.X(maxTicks)

        Dim tick As Double
        refNumbers.NumTicks = 0
        For tick = refNumbers.OutMin To refNumbers.OutMax + 0.5 * refNumbers.Interval Step refNumbers.Interval
            refNumbers.NumTicks = refNumbers.NumTicks + 1
            refNumbers.X(refNumbers.NumTicks) = tick
        Next
        refNumbers.OutMax = refNumbers.X(refNumbers.NumTicks)

        ' If number of ticks is 13, make them 5

        Dim wideTick, otherTick As Double
        ' Tick counts of 7, 9 or 11 double the interval, and 13 triples it, regenerating from the
        ' same OutMin. For example, 0 to 60 in steps of 10 (7 ticks) becomes 0, 20, 40, 60, and 0
        ' to 120 in steps of 10 (13 ticks) becomes 0, 30, 60, 90, 120.
        Select Case refNumbers.NumTicks
            Case 7, 9, 11
                refNumbers.NumTicks = 0
                refNumbers.Interval = refNumbers.Interval * 2.0#

                ' The loop bound uses the widened interval for its half-step padding. The array
                ' allocated earlier is large enough because the widened pass yields fewer ticks.
                For wideTick = refNumbers.OutMin To refNumbers.OutMax + 0.5 * refNumbers.Interval Step refNumbers.Interval
                    refNumbers.NumTicks = refNumbers.NumTicks + 1
                    refNumbers.X(refNumbers.NumTicks) = wideTick
                Next
                ' OutMax is reset to the last widened tick, since the new step may stop at a
                ' different value than the first pass.
                refNumbers.OutMax = refNumbers.X(refNumbers.NumTicks)
            Case 13
                refNumbers.NumTicks = 0
                refNumbers.Interval = refNumbers.Interval * 3.0#

                For wideTick = refNumbers.OutMin To refNumbers.OutMax + 0.5 * refNumbers.Interval Step refNumbers.Interval
                    refNumbers.NumTicks = refNumbers.NumTicks + 1
                    refNumbers.X(refNumbers.NumTicks) = wideTick
                Next
                refNumbers.OutMax = refNumbers.X(refNumbers.NumTicks)
        End Select

        ' Trims the array to ticks 1 through NumTicks; index 0 is never filled.
        ReDim Preserve refNumbers.X(refNumbers.NumTicks)
        refNumbers.RangeRatio = VB.Int(100.0# * (refNumbers.InMax - refNumbers.InMin) / (refNumbers.OutMax - refNumbers.OutMin))

    End Sub

    ''' <summary>
    ''' Draws nothing unless the line has text and is marked Active. Placement within the box x1,y1
    ''' to x2,y2 is left to PlotFormFactory.LocateText.
    ''' </summary>
    Public Sub DrawTextLine(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal textLine As LegendStructures.TextLineStructure, ByRef gr As System.Drawing.Graphics)

        If ((VB.Len(textLine.Text) > 0) And textLine.Active) Then
            PlotFormFactory.LocateText(textLine, x1, y1, x2, y2, gr)
        End If

    End Sub

    ''' <summary>
    ''' Same guard as DrawTextLine; the offsets are passed unchanged to
    ''' PlotFormFactory.DrawTextInBox along with the box corners.
    ''' </summary>
    Public Sub DrawTextLineOffset(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal offsetX As Integer, ByVal offsetY As Integer, ByRef textLine As LegendStructures.TextLineStructure, ByRef gr As System.Drawing.Graphics)

        If ((VB.Len(textLine.Text) > 0) And textLine.Active) Then
            PlotFormFactory.DrawTextInBox(textLine, x1, y1, x2, y2, offsetX, offsetY, gr)
        End If

    End Sub

    Public Sub DrawScatterSymbol(ByRef gr As System.Drawing.Graphics, ByVal x As Integer, ByVal y As Integer, ByVal plot As LegendStructures.ScatterPlotType)
        Dim location As New System.Drawing.Point(x, y)
        Dim symbol As LegendStructures.SymbolStructure
        DrawSymbolPoint(location, symbol, gr)
    End Sub

    ''' <summary>
    ''' Resets the legend group to defaults chosen by groupIndex, and any index outside 1 to 4
    ''' leaves the group untouched. The item text is a StringTable entry followed by number, so
    ''' number 3 appends "3". Each case assigns a different set of fields. Case 2 alone sets
    ''' ShowSymbols, ShowByGroups, LabelOrder and CombiningText, case 3 leaves CustomLabel and
    ''' SymbolSize as they were, and case 4 leaves Length and Width as they were.
    ''' </summary>
    Public Sub ConfigureLegendGroup(ByVal groupIndex As Integer, ByVal number As Integer, ByRef group As LegendStructures.LegendGroupType)
        Select Case groupIndex
            Case 1
                group.TxT.InitPlainText8(1, StringTable.ReadString(567318) + number.ToString())
                group.Title.InitBoldText9(1, StringTable.ReadString(29079))
                group.TxT.ApplyLayoutPreset(0)
                group.Title.ApplyLayoutPreset(0)
                group.SymbolSize = 100
                group.CustomFont = 0
                group.CustomLabel = 0
                group.CustomLayout = 0
                group.CustomTitle = 0
                group.Length = 20
                group.Width = 1
                group.Show = 1
                group.NewColumn = 0
                group.ShowVertSpace = 0
                group.VerticalSpace = 10
            Case 2
                group.TxT.InitPlainText8(1, StringTable.ReadString(567318) + number.ToString())
                group.Title.InitBoldText9(1, StringTable.ReadString(29079))
                group.TxT.ApplyLayoutPreset(0)
                group.Title.ApplyLayoutPreset(0)
                group.CustomFont = 0
                group.CustomLabel = 0
                group.CustomLayout = 0
                group.CustomTitle = 0
                group.SymbolSize = 100
                group.Length = 20
                group.Show = 0
                group.Width = 1
                group.ShowSymbols = 0
                group.ShowByGroups = 0
                group.LabelOrder = 0
                group.CombiningText = StringTable.ReadString(437982)
                group.NewColumn = 0
                group.ShowVertSpace = 0
                group.VerticalSpace = 10
            Case 3
                group.TxT.InitPlainText8(1, StringTable.ReadString(62018) + number.ToString())
                group.Title.InitBoldText9(1, StringTable.ReadString(29079))
                group.TxT.ApplyLayoutPreset(0)
                group.Title.ApplyLayoutPreset(0)
                group.CustomFont = 0
                group.CustomLayout = 0
                group.CustomTitle = 0
                group.Length = 20
                group.Show = 0
                group.Width = 1
                group.NewColumn = 0
                group.ShowVertSpace = 0
                group.VerticalSpace = 10
            Case 4
                group.TxT.InitPlainText8(1, StringTable.ReadString(62054) + number.ToString())
                group.Title.InitBoldText9(1, StringTable.ReadString(29079))
                group.TxT.ApplyLayoutPreset(0)
                group.Title.ApplyLayoutPreset(0)
                group.CustomFont = 0
                group.CustomLabel = 0
                group.CustomLayout = 0
                group.CustomTitle = 0
                group.SymbolSize = 100
                group.Show = 0
                group.NewColumn = 0
                group.ShowVertSpace = 0
                group.VerticalSpace = 10
        End Select
    End Sub

    ''' <summary>
    ''' Works like ConfigureLegendGroup for pie label groups, except that titles use InitPlainText9
    ''' instead of InitBoldText9. Indexes outside 1 to 4 change nothing.
    ''' </summary>
    Public Sub ConfigurePieLabelGroup(ByVal groupIndex As Integer, ByVal number As Integer, ByRef group As LegendStructures.LegendPieLabelGroupType, ByVal labelType As _CustomLabelType)
        Select Case groupIndex
            Case 1
                group.Title.InitPlainText9(1, StringTable.ReadString(29079))
                ' For group 1 only, labelType selects both the text entry and the layout preset
                ' arguments. Label, Value and every other type each get their own pair.
                Select Case labelType
                    Case _CustomLabelType.Label
                        group.TxT.InitPlainText9(1, StringTable.ReadString(567318) + number.ToString())
                        group.TxT.ApplyLayoutPreset(0, 10, 0, 0, 0, 0, 0, 0)
                    Case _CustomLabelType.Value
                        group.TxT.InitPlainText9(1, StringTable.ReadString(573724) + number.ToString())
                        group.TxT.ApplyLayoutPreset(0, -80, 1, 0, 0, 0, 0, 0)
                    Case Else
                        group.TxT.InitPlainText9(1, StringTable.ReadString(573737) + number.ToString())
                        group.TxT.ApplyLayoutPreset(0, -120, 2, 0, 0, 0, 0, 0)
                End Select
                group.Title.ApplyLayoutPreset(0)
                group.SymbolSize = 100
                group.CustomFont = 0
                group.CustomLabel = 0
                group.CustomLayout = 0
                group.CustomTitle = 0
                group.Show = 1
                group.NewColumn = 0
                group.ShowVertSpace = 0
                group.VerticalSpace = 10
            Case 2
                group.TxT.InitPlainText9(1, StringTable.ReadString(567318) + number.ToString())
                group.Title.InitPlainText9(1, StringTable.ReadString(29079))
                group.TxT.ApplyLayoutPreset(0, 0, 0, 0, 0, 0, 0, 0)
                group.Title.ApplyLayoutPreset(0)
                group.CustomFont = 0
                group.CustomLabel = 0
                group.CustomLayout = 0
                group.CustomTitle = 0
                group.Length = 20
                group.Show = 0
                group.Width = 1
                group.ShowSymbols = 0
                group.ShowByGroups = 0
                group.LabelOrder = 0
                group.CombiningText = StringTable.ReadString(437982)
                group.NewColumn = 0
                group.ShowVertSpace = 0
                group.VerticalSpace = 10
            Case 3
                group.TxT.InitPlainText9(1, StringTable.ReadString(62018) + number.ToString())
                group.Title.InitPlainText9(1, StringTable.ReadString(29079))
                group.TxT.ApplyLayoutPreset(0, 0, 0, 0, 0, 0, 0, 0)
                group.Title.ApplyLayoutPreset(0)
                group.CustomFont = 0
                group.CustomLayout = 0
                group.CustomTitle = 0
                group.Length = 20
                group.Show = 0
                group.Width = 1
                group.NewColumn = 0
                group.ShowVertSpace = 0
                group.VerticalSpace = 10
            Case 4
                group.TxT.InitPlainText9(1, StringTable.ReadString(62054) + number.ToString())
                group.Title.InitPlainText9(1, StringTable.ReadString(29079))
                group.TxT.ApplyLayoutPreset(0, 0, 0, 0, 0, 0, 0, 0)
                group.Title.ApplyLayoutPreset(0)
                group.CustomFont = 0
                group.CustomLabel = 0
                group.CustomLayout = 0
                group.CustomTitle = 0
                group.SymbolSize = 100
                group.Show = 0
                group.NewColumn = 0
                group.ShowVertSpace = 0
                group.VerticalSpace = 10
        End Select
    End Sub

    ''' <summary>
    ''' Fits a least-squares line y = intercept + slope·x from running sums. BaselineOffset acts as
    ''' the count, MaxScale and MinScale as the x and y sums, HyphenWidth as the sum of products and
    ''' SpaceBefore as the sum of squared x. For (0,1), (1,3), (2,5) the sums 3, 3, 9, 13, 5 give
    ''' slope 2 and intercept 1.
    ''' </summary>
    Public Sub ComputeLinearRegression(ByRef sums As LegendStructures.GroupAccumulator)
        Dim intercept As Double = 0.0#
        Dim slope As Double = 0.0#
        ' With fewer than two accumulated points no line is defined, and PageWidth and PageHeight
        ' keep their previous values.
        If sums.BaselineOffset < 2.0# Then Exit Sub
        Dim sxy As Double = sums.HyphenWidth - sums.MaxScale * sums.MinScale / sums.BaselineOffset
        Dim sxx As Double = sums.SpaceBefore - sums.MaxScale * sums.MaxScale / sums.BaselineOffset
        ' A near-zero x variance, as when every x is equal, gives slope 0 instead of a huge
        ' quotient. That in turn zeroes both outputs below.
        If sxx > 1.0E-150 Then
            slope = sxy / sxx
        Else
            slope = 0.0#
        End If
        intercept = sums.MinScale / sums.BaselineOffset - slope * sums.MaxScale / sums.BaselineOffset
        ' PageWidth is where the line crosses y = 0 and PageHeight is the reciprocal slope; the
        ' example above gives -0.5 and 0.5.
        If slope <> 0.0# Then
            sums.PageWidth = -intercept / slope
            sums.PageHeight = 1.0# / slope
        Else
            sums.PageWidth = 0.0#
            sums.PageHeight = 0.0#
        End If
    End Sub

End Module
End Namespace
