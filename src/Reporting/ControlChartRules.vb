Namespace Reporting
''' <summary>
''' Control chart set-up shared by the chart builders: specification limits read from the panel
''' (flag -1, the Visual Basic True, when a limit is given, 0 when not), the row range a chart
''' uses, and the trend line a + b × row fitted to the subgroups of one segment.
''' </summary>
Module ControlChartRules

    ''' <summary>
    ''' Reads a specification limit from a panel value: a number sets flag to -1 and limit to the
    ''' number; a blank or non-numeric value sets flag to 0 and leaves limit as it was.
    ''' </summary>
    Public Sub ParseSpecLimit(ByVal value As Object, ByRef flag As Integer, ByRef limit As Double)
        Dim number As Double
        Dim status As Object = 0
        SpecialFunctions.ReadNumber(value, number, status)
        If CInt(status) = 0 Then
            flag = CInt(True)
            limit = number
        Else
            flag = 0
        End If
    End Sub

    Public Sub ParseSpecValue(ByVal value As Object, ByRef flag As Integer, ByRef limit As Double)
        ParseSpecLimit(value, flag, limit)
    End Sub

    Public Sub SetSpecFlagValue(ByVal value As Object, ByRef flag As Integer, ByRef limit As Double)
        ParseSpecLimit(value, flag, limit)
    End Sub

    Public Sub ParseSpecInput(ByVal value As Object, ByRef flag As Integer, ByRef limit As Double)
        ParseSpecLimit(value, flag, limit)
    End Sub

    Public Sub SetNum(ByVal value As Object, ByRef flag As Integer, ByRef limit As Double)
        ParseSpecLimit(value, flag, limit)
    End Sub

    Public Sub ReadSpecLimit(ByVal value As Object, ByRef flag As Integer, ByRef limit As Double)
        ParseSpecLimit(value, flag, limit)
    End Sub

    Public Sub GetLine(ByVal value As Object, ByRef flag As Integer, ByRef limit As Double)
        ParseSpecLimit(value, flag, limit)
    End Sub

    Public Sub ParseOption(ByVal value As Object, ByRef flag As Integer, ByRef limit As Double)
        ParseSpecLimit(value, flag, limit)
    End Sub

    ''' <summary>
    ''' Sets First, Last and N of a row range for a sheet of lastRow rows. A design row range
    ''' (method 1) keeps its FirstRow to LastRow, cut to the sheet; every other method scans all
    ''' rows, 1 to lastRow, and selects its rows later. The range is one segment (NumSegments 1,
    ''' rFirst(1) to RLast(1)) over First to Last, the segment the chart builders compute limits in.
    ''' </summary>
    Public Sub SetRowRange(ByVal lastRow As Integer, ByRef range As ChartParameterTypes.RowRangeType)
        If range.Method = CalcMethodType.DesignRowRange AndAlso range.FirstRow > 0 Then
            range.First = range.FirstRow
            range.Last = If(range.LastRow > 0, System.Math.Min(range.LastRow, lastRow), lastRow)
        Else
            range.First = 1
            range.Last = lastRow
        End If
        If range.Last < range.First Then range.Last = range.First - 1
        range.N = range.Last - range.First + 1
        range.NumSegments = 1
        range.rFirst = New Integer() {0, range.First}
        range.RLast = New Integer() {0, range.Last}
    End Sub

    Public Sub SetRowRange(ByVal lastRow As Integer, ByRef range As ChartParameterTypes.RowRangeExtType)
        If range.Method = CalcMethodType.DesignRowRange AndAlso range.FirstRow > 0 Then
            range.First = range.FirstRow
            range.Last = If(range.LastRow > 0, System.Math.Min(range.LastRow, lastRow), lastRow)
        Else
            range.First = 1
            range.Last = lastRow
        End If
        If range.Last < range.First Then range.Last = range.First - 1
        range.N = range.Last - range.First + 1
        range.NumSegments = 1
        range.rFirst = New Integer() {0, range.First}
        range.RLast = New Integer() {0, range.Last}
    End Sub

    ''' <summary>
    ''' Fits the least-squares line a + b × row to the subgroups 1..count of the given segment that
    ''' have data: their ranges when rangeChart is set, otherwise their means. With fewer than two
    ''' distinct rows the line is flat at the mean.
    ''' </summary>
    Public Sub Advance(ByVal segment As Integer, ByVal count As Integer, ByVal chartType As Integer, ByVal rangeChart As Integer,
                       ByVal points() As ChartParameterTypes.Xbartype, ByRef a As Double, ByRef b As Double, Optional ByVal panel As Object = Nothing)
        Dim n As Integer = 0
        Dim sx, sy, sxx, sxy As Double
        For i As Integer = 1 To System.Math.Min(count, points.Length - 1)
            With points(i)
                If System.Math.Abs(.Segment) = segment AndAlso .Count > 0 AndAlso .Missing = 0 Then
                    Dim y As Double = If(rangeChart <> 0 AndAlso chartType <> 99, .Range, .xbar)
                    If y <> -1.7E+308 Then
                        n += 1
                        sx += .Row
                        sy += y
                        sxx += CDbl(.Row) * .Row
                        sxy += .Row * y
                    End If
                End If
            End With
        Next
        If n = 0 Then Exit Sub
        Dim denominator As Double = n * sxx - sx * sx
        If denominator = 0 Then
            b = 0
            a = sy / n
        Else
            b = (n * sxy - sx * sy) / denominator
            a = (sy - b * sx) / n
        End If
    End Sub

    ''' <summary>The trend line of the subgroup means of a segment, as Advance with chart type 99.</summary>
    Public Sub TrendLine(ByVal segment As Integer, ByVal count As Integer, ByVal chartType As Integer, ByVal rangeChart As Integer,
                         ByVal points() As ChartParameterTypes.Xbartype, ByRef a As Double, ByRef b As Double, Optional ByVal panel As Object = Nothing)
        Advance(segment, count, 99, rangeChart, points, a, b, panel)
    End Sub

End Module
End Namespace
