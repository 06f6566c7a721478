Imports System.Math
Namespace Reporting
Partial Module HistogramAxis

    '************************************************************************
    '* Compute histogram scale bin unit
    '************************************************************************
    '                             DESCRIPTION

    'Compute the bin width and number of bins for the X axis.
    'The requested bin unit is used as a starting point. For regular
    'bin units the number of bins is limited to 500. For irregular bin
    'units the bin unit is scaled by powers of 10 until the range holds
    'between 2 and 20 bins.

    '                          CALLING SEQUENCE

    'ComputeBins(HistoParms)

    '                           INPUT PARAMETERS

    'HistoParms             - type HistoParmsType. Includes:
    '   .XMin, .XMax         - axis limits.
    '   .BinUnitIn           - the requested bin width
    '   .BinUnitType         - two types: Regular (integers) and Irregular

    '                               OUTPUT PARAMETERS

    'none

    '                              MODIFIES

    'HistoParms             - type HistoParmsType. Includes:
    '   .XMax                - possibly altered value.
    '   .BinWidth            - the chosen value
    '   .NumBins
    Public Sub ComputeBins(ByRef HistoParms As HistoParmsType)
        Dim Range As Double
        Dim NumTicks As Double
        Dim NeedMoreTicks As Double

        Dim DesiredBinUnit As Double
        Dim FirstTickFound As Boolean
        Dim SecondTickFound As Boolean
        Dim L2 As Integer
        Dim L3 As Integer
        Dim L4 As Integer
        Dim Last As Double

        Const Epsilon As Double = 0.0000000001


        Range = HistoParms.XMax - HistoParms.XMin
        DesiredBinUnit = Abs(HistoParms.BinUnitIn)
        ' A requested width of zero falls back to a width of 1.
        If DesiredBinUnit = 0.0 Then
            DesiredBinUnit = 1.0
        End If

        NumTicks = Range / DesiredBinUnit

        Select Case HistoParms.BinUnitType

            Case 0
                ' Regular units are capped at 500 bins. The width then becomes Range / 500 and
                ' need not be a whole number.
                If NumTicks > 500.0 Then
                    NumTicks = 500.0
                    'Let's space the bins evenly
                    'without regard to what bins we hit with our ticks.
                    DesiredBinUnit = Range / NumTicks
                End If

            Case 1
                ' Irregular units are scaled by powers of 10 until the range holds between 2 and
                ' 20 bins. A count already in that band keeps the requested width.
                NeedMoreTicks = 20.0
                L2 = 2
                If NumTicks < L2 Then
                    SecondTickFound = False
                    'Deliberately forcing the loop all the way to 100.
                    'Anticipate that a larger base value will reach one of the Ticks values
                    'quickly if it is going to arrive at all.
                    For L3 = 2 To 100
                        DesiredBinUnit /= 10.0
                        NumTicks = Range / DesiredBinUnit
                        If NumTicks > L2 Then
                            SecondTickFound = True
                            Exit For
                        End If
                    Next
                    ' No power of 10 within 99 steps gave more than 2 bins, so the range is split
                    ' into thirds.
                    If Not SecondTickFound Then
                        DesiredBinUnit = Range / 3.0
                    End If
                ElseIf NumTicks > NeedMoreTicks Then
                    FirstTickFound = False
                    'Deliberately forcing the loop all the way to 100.
                    'Anticipate that a larger base value will reach one of the Ticks values
                    'quickly if it is going to arrive at all.
                    For L4 = 2 To 100
                        ' With Range 1000 and width 1, 1000 ticks become 100 and then 10, so the
                        ' width settles at 100.
                        DesiredBinUnit *= 10.0
                        NumTicks = Range / DesiredBinUnit
                        If NumTicks < NeedMoreTicks Then
                            FirstTickFound = True
                            Exit For
                        End If
                    Next
                    If Not FirstTickFound Then
                        DesiredBinUnit = Range / 3.0
                    End If
                End If
        End Select

        ' A zero or negative range ends here through the Range / 3 fallback. The axis then gets
        ' one bin of width 1.
        If DesiredBinUnit <= 0.0 Then
            DesiredBinUnit = 1.0
            HistoParms.NumBins = 1
        Else

            ' CInt rounds to nearest, so this count can be one too many; the checks below trim it.
            ' With Range 9 and width 3, 3 + 1 - Epsilon rounds to 4, and the next test drops it to
            ' 3.
            HistoParms.NumBins = CInt((Range / DesiredBinUnit) + 1.0 - Epsilon)
            ' Zero or fewer bins only arise from a negative range. It is treated like the case above: one
            ' bin of width 1.
            If HistoParms.NumBins <= 0 Then
                DesiredBinUnit = 1.0
                HistoParms.NumBins = 1
            ElseIf HistoParms.NumBins = 1 Then
                HistoParms.NumBins = 1
            Else
                Last = HistoParms.NumBins * DesiredBinUnit
                ' The range already fits in one bin fewer, as when it is an exact multiple of the
                ' width. Epsilon absorbs rounding error in the product.
                If Range <= (Last - DesiredBinUnit + Epsilon) Then
                    HistoParms.NumBins -= 1
                End If

                ' The bins would end short of the range, so one more bin is added to cover it.
                If Last + Epsilon < Range Then
                    HistoParms.NumBins += 1
                End If
            End If
        End If

        ' XMax moves out to the end of the last bin so the axis ends on a bin edge. With XMin 0,
        ' Range 10 and width 3 there are 4 bins and XMax becomes 12.
        HistoParms.XMax = HistoParms.XMin + (HistoParms.NumBins * DesiredBinUnit)
        HistoParms.BinWidth = DesiredBinUnit
    End Sub

    '************************************************************************
    '* Draw legend
    '************************************************************************
    '                             DESCRIPTION

    'Left, Top are where we put the legend. We expect the
    'calling subroutine to have set this for us.

    'Left, Width, Top, Height contain the rectangle for the
    'legend.

    '                          CALLING SEQUENCE

    'DrawLegend(Histogram, RC)

    '                           INPUT PARAMETERS

    'Histogram             - type HistogramType
    'RC                    - drawing context, type Graphics

    '                             MODIFIES

    'RC                    - drawing context
    Public Sub DrawLegend(ByVal Histogram As HistogramType, ByRef RC As Graphics)
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer

        '
        'Draw legend if it's activated.
        '
        Left = Histogram.Legend.Left
        Top = Histogram.Legend.Top

        If Histogram.Legend.ShowLegend Then
            Right = Histogram.Legend.Left + Histogram.Legend.Width
            Bottom = Histogram.Legend.Top + Histogram.Legend.Height

            '
            'Fill rectangle if set
            '
            If Histogram.Legend.ShowFill Then
                ' The fill is painted before the frame, titles and entries so that they draw over
                ' it.
                AxisHelper.FillRectangle(Histogram.Legend.Transparency, Histogram.Legend.Fill, Left, Right, Histogram.Legend.Top, Bottom, RC)
            End If

            '
            'Display frame if set
            '
            If Histogram.Legend.ShowFrame Then
                AxisHelper.DrawBoxOutline(Histogram.Legend.Frame, Left, Right, Histogram.Legend.Top, Bottom, RC)
            End If
            '
            'Draw legend text
            '
            LegendLayout.LayoutLegendTitles(3, Histogram.Legend, RC)
            '
            'Do the individual legend entries. These are in EntryOrder.
            '
            DrawLegendEntries(3, Histogram, RC)
        End If

    End Sub

    '************************************************************************
    '* Draw actual legend entries
    '************************************************************************
    '                             DESCRIPTION

    'Called by:  DrawLegend

    'Write the legend entries in the order given by
    'Histogram.Legend.EntryOrder. Entry types 0 to 4 are
    'band entries; entry type 5 draws the line entries.

    '                          CALLING SEQUENCE

    'DrawLegendEntries(LegendStyle, Histogram, RC)

    '                           INPUT PARAMETERS

    'LegendStyle           - legend style passed on to the entry drawing
    'Histogram             - type HistogramType
    'RC                    - type Graphics. drawing context

    '                             MODIFIES

    'Histogram             - type HistogramType
    'RC                    - drawing context
    Public Sub DrawLegendEntries(ByVal LegendStyle As Integer, ByRef Histogram As HistogramType, ByRef RC As Graphics)
        Dim EntryType As Integer
        Dim L2 As Integer

        ' Entry numbering restarts at 0 each time the entries are drawn.
        Histogram.Legend.EntryId = 0

        ' The loop includes NumEntryOrder, so EntryOrder must hold NumEntryOrder + 1 entries.
        For L2 = 0 To Histogram.Legend.NumEntryOrder

            '
            'See what's next to be done
            '
            EntryType = Histogram.Legend.EntryOrder(L2)

            ' Entry types outside 0 to 5 draw nothing.
            Select Case EntryType
                Case 0, 1, 2, 3, 4
                    '
                    'Confidence interval band
                    'If band is confidence, show graphic. If band is data,
                    'draw text describing band method.
                    '
                    DrawLegend(LegendStyle, EntryType, Histogram, RC)

                Case 5
                    '
                    'Line entry
                    '
                    LegendLayout.DrawLineGroupLabels(LegendStyle, Histogram.NumLines, Histogram.Legend, Histogram.ExtraLines, Histogram.Line, RC)
            End Select

        Next
    End Sub

End Module
End Namespace
