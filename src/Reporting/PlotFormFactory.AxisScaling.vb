' Builds the input for scatter plots and prepares axis ranges for drawing them. The two Init
' routines size the XYData array and GroupName array in ScatterPlotInType from the counts in
' DataLimitsType. They then fill rows 1 to NumRows with either a fixed set of points (subtype 22)
' or generated points, and the second routine also adds error-bar values. The axis routines take a
' raw data minimum and maximum, which UpdateDataExtremes can collect and NormalizeAxisLimits can
' settle. ApplyAxisScale turns them into "nice" ranges that are always mirrored onto the opposite
' axis before labels are formatted. Throughout, the value -1.7E+308 marks a missing value and is
' skipped or replaced rather than plotted.
Namespace Reporting
Partial Module PlotFormFactory

    ''' <summary>
    ''' Fills plotInput with sample scatter data, either a fixed 20-row set for plot subtype 22 or
    ''' NumGroups × NumPointsPerGroup generated rows for any other subtype. Arrays are sized with
    ''' ReDim to the row or group count, so index 0 is left unused and rows run from 1.
    ''' </summary>
    Public Sub InitScatterPlotData(ByRef limits As LegendStructures.DataLimitsType, ByRef plotInput As LegendStructures.ScatterPlotInType)
        ' Subtype 22 ignores limits entirely, and every value comes from the literals below.
        Select Case plotInput.ScatterParms.PlotSubType
            Case 22
                plotInput.ScatterParms.Labels.LoadLabels()
                plotInput.ScatterParms.NumGroups = 5
                plotInput.ScatterParms.NumRows = 20
                ' ReDim(20) gives indices 0..20, and exactly 20 rows follow: 11 in group 1, 2 in
                ' group 2, 4 in group 3, 2 in group 4 and 1 in group 5. Adding a point means
                ' raising NumRows here as well, or the next index falls outside the array.
                ReDim plotInput.XYData(plotInput.ScatterParms.NumRows)
                ReDim plotInput.ScatterParms.GroupName(plotInput.ScatterParms.NumGroups)
                plotInput.ScatterParms.GroupName(1) = StringTable.ReadString(130270)
                plotInput.ScatterParms.GroupName(2) = StringTable.ReadString(573779)
                plotInput.ScatterParms.GroupName(3) = StringTable.ReadString(573792)
                plotInput.ScatterParms.GroupName(4) = StringTable.ReadString(573809)
                plotInput.ScatterParms.GroupName(5) = StringTable.ReadString(573838)
                ' row is pre-incremented on each line, so the first point lands in XYData(1) and
                ' the last in XYData(20).
                Dim row As Integer = 0
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(1, -2.0#, 68.9, row.ToString(), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(1, -1.0#, 17.7, row.ToString(), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(1, -0.5, 6.7, row.ToString(), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(1, 0.0#, 4.4, row.ToString(), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(1, 0.5, 11.1, row.ToString(), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(1, 1.0#, 28.9, row.ToString(), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(1, 1.5, 55.6, row.ToString(), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(1, 2.0#, 93.3, row.ToString(), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(1, -0.145, 4.4, row.ToString(), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(1, -1.26, 26.7, row.ToString(), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(1, 0.96, 26.7, row.ToString(), plotInput.XYData(row))
                ' The two group-2 points and later groups 4 and 5 take their label text from the
                ' string table rather than from the row number used for the other groups.
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(2, -1.26, 93.3, StringTable.ReadString(567417), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(2, 0.96, 93.3, StringTable.ReadString(567417), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(3, -1.0#, 17.7, row.ToString(), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(3, -0.5, 6.7, row.ToString(), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(3, 0.0#, 4.4, row.ToString(), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(3, 0.5, 11.1, row.ToString(), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(4, -1.26, 26.7, StringTable.ReadString(567417), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(4, 0.96, 26.7, StringTable.ReadString(567417), plotInput.XYData(row))
                row = row + 1 : BoxCoxFunctions.SetPlotPoint(5, -0.145, 4.4, StringTable.ReadString(573838), plotInput.XYData(row))
            ' Any other subtype generates data from limits. With 3 groups of 4 points, NumRows is
            ' 12 and group 2 fills rows 5 through 8.
            Case Else
                plotInput.ScatterParms.NumGroups = limits.NumGroups
                ' A zero in either count gives zero rows, and both loops below are then skipped.
                plotInput.ScatterParms.NumRows = limits.NumGroups * limits.NumPointsPerGroup
                plotInput.ScatterParms.Labels.LoadLabels()
                ReDim plotInput.XYData(plotInput.ScatterParms.NumRows)
                Dim xMin As Double
                Dim xMax As Double
                Dim yMin As Double
                Dim yMax As Double
                xMin = limits.XMin
                xMax = limits.XMax
                yMin = limits.YMin
                yMax = limits.YMax
                ' The integer-only settings are stored as integers, and any nonzero value is
                ' passed on as True to GenerateRandomValue.
                Dim xIntsOnly As Integer
                Dim yIntsOnly As Integer
                xIntsOnly = limits.XIntsOnly
                yIntsOnly = limits.YIntsOnly
                ReDim plotInput.ScatterParms.GroupName(limits.NumGroups)
                Dim row As Integer = 0
                Dim firstRow As Integer
                For grp As Integer = 1 To limits.NumGroups
                    ' Each group name is one fixed string-table text with the group number
                    ' appended, so group 3 gets that text followed by "3".
                    plotInput.ScatterParms.GroupName(grp) = StringTable.ReadString(62041) & grp.ToString()
                    For pnt As Integer = 1 To limits.NumPointsPerGroup
                        row = row + 1
                        If pnt = 1 Then
                            firstRow = row
                        End If
                        With plotInput.XYData(row)
                            .Group = grp
                            .F = 1.0#
                            .W = 1.0#
                            ' The label of each point is its overall row number, not its position
                            ' within the group.
                            .Text = row.ToString()
                            .X = GenerateRandomValue(xMin, xMax, xIntsOnly <> 0)
                            .Y = GenerateRandomValue(yMin, yMax, yIntsOnly <> 0)
                        End With
                    Next pnt
                Next grp
                ' Alpha and NoInt are only set in this generated branch; subtype 22 leaves
                ' whatever values plotInput already held.
                plotInput.ScatterParms.Alpha = 0.05
                plotInput.ScatterParms.NoInt = 0
        End Select
    End Sub

    ''' <summary>
    ''' Generates grouped scatter points with error-bar data for each row, using the same row layout
    ''' as the generated branch of InitScatterPlotData (groups in order, rows numbered from 1).
    ''' Points are kept away from the edges of the limits, so their error bars stay inside the
    ''' plotting range.
    ''' </summary>
    Public Sub InitScatterPlotErrorData(ByRef limits As LegendStructures.DataLimitsType, ByRef plotInput As LegendStructures.ScatterPlotInType)
        plotInput.ScatterParms.NumGroups = limits.NumGroups
        plotInput.ScatterParms.NumRows = limits.NumGroups * limits.NumPointsPerGroup
        plotInput.ScatterParms.Labels.LoadLabels()
        ReDim plotInput.XYData(plotInput.ScatterParms.NumRows)
        Dim xMin As Double
        Dim xMax As Double
        Dim yMin As Double
        Dim yMax As Double
        xMin = limits.XMin
        xMax = limits.XMax
        yMin = limits.YMin
        yMax = limits.YMax
        Dim xDelta As Double
        Dim yDelta As Double
        ' The error half-widths are fixed fractions of each range, a thirtieth for X and a
        ' twenty-fifth for Y. For X limits 0 to 30, xDelta is 1.
        xDelta = (xMax - xMin) / 30.0#
        yDelta = (yMax - yMin) / 25.0#
        Dim xIntsOnly As Integer
        Dim yIntsOnly As Integer
        xIntsOnly = limits.XIntsOnly
        yIntsOnly = limits.YIntsOnly
        ReDim plotInput.ScatterParms.GroupName(limits.NumGroups)
        Dim row As Integer = 0
        Dim firstRow As Integer
        For grp As Integer = 1 To limits.NumGroups
            plotInput.ScatterParms.GroupName(grp) = StringTable.ReadString(62041) & grp.ToString()
            For pnt As Integer = 1 To limits.NumPointsPerGroup
                row = row + 1
                If pnt = 1 Then
                    firstRow = row
                End If
                With plotInput.XYData(row)
                    .Group = grp
                    .F = 1.0#
                    .W = 1.0#
                    .Text = row.ToString()
                    ' ProcDataInputType chooses how many error samples each axis gets: types 0 and
                    ' 1 give 4 on both, type 2 gives 1 X and 4 Y, type 3 gives 4 X and 1 Y, and
                    ' type 4 gives none. Any other value leaves N as it already was, and that old
                    ' value then sizes the arrays below.
                    Select Case plotInput.ScatterParms.ProcDataInputType
                        Case 2
                            .ErrX.N = 1.0#
                            .ErrY.N = 4.0#
                        Case 3
                            .ErrX.N = 4.0#
                            .ErrY.N = 1.0#
                        Case 0, 1
                            .ErrX.N = 4.0#
                            .ErrY.N = 4.0#
                        Case 4
                            .ErrX.N = 0.0#
                            .ErrY.N = 0.0#
                    End Select
                    ' ReDim(N) creates indices 0..N. Only 1..N are filled by the loops further
                    ' down, and with N = 0 only the unused slot 0 exists.
                    ReDim .ErrX.Vals(CInt(.ErrX.N))
                    ReDim .ErrY.Vals(CInt(.ErrY.N))
                    ' The point is drawn from a range inset by three deltas on each side. For X
                    ' limits 0 to 30 this is 3 to 27, which leaves room for the bounds one delta
                    ' either side.
                    .X = GenerateRandomValue(xMin + 3.0# * xDelta, xMax - 3.0# * xDelta, xIntsOnly <> 0)
                    .Y = GenerateRandomValue(yMin + 3.0# * yDelta, yMax - 3.0# * yDelta, yIntsOnly <> 0)
                    .ErrX.UserDelta = xDelta
                    .ErrY.UserDelta = yDelta
                    ' User bounds are the point plus and minus one delta. A point at X = 12 with
                    ' xDelta 1 gets bounds 11 and 13.
                    .ErrX.UserUpperBound = CDbl(.X + xDelta)
                    .ErrX.UserLowerBound = CDbl(.X - xDelta)
                    .ErrY.UserUpperBound = CDbl(.Y + yDelta)
                    .ErrY.UserLowerBound = CDbl(.Y - yDelta)
                    ' Type 4 has no samples, so the fill loops are skipped and only the delta and
                    ' bound fields describe the error.
                    If plotInput.ScatterParms.ProcDataInputType <> 4 Then
                        For k As Integer = 1 To CInt(.ErrY.N)
                            ' (-1)^k alternates the sign of the offset, so odd k places a sample
                            ' below the point and even k places one above. With Y = 10 and an
                            ' offset of 0.3, k = 1 gives 9.7 and k = 2 gives 10.3.
                            .ErrY.Vals(k) = CDbl(.Y + (GenerateRandomValue(0, 2.0# * yDelta, False) * ((-1.0#) ^ k)))
                        Next k
                        For k As Integer = 1 To CInt(.ErrX.N)
                            .ErrX.Vals(k) = CDbl(.X + (GenerateRandomValue(0, 2.0# * xDelta, False) * ((-1.0#) ^ k)))
                        Next k
                    End If
                End With
            Next pnt
        Next grp
        ' Unlike InitScatterPlotData, these two settings are assigned whatever the plot type.
        plotInput.ScatterParms.Alpha = 0.05
        plotInput.ScatterParms.NoInt = 0
    End Sub

    ''' <summary>
    ''' Returns through indexes a fixed lookup table chosen by tableId, and sets lastIndex to its
    ''' highest index. A tableId other than 0 to 5 leaves the array as passed, and lastIndex then
    ''' reflects that array's existing length.
    ''' </summary>
    Public Sub FillIndexTable(ByVal tableId As Integer, ByRef lastIndex As Integer, ByRef indexes() As Integer)
        Select Case tableId
            ' Table 0 is the identity mapping over 0..48 (49 entries). Tables 2, 3, 4 and 5 are
            ' identity mappings too, of 59, 53, 52 and 36 entries.
            Case 0
                ReDim indexes(48)
                indexes(0) = 0
                indexes(1) = 1
                indexes(2) = 2
                indexes(3) = 3
                indexes(4) = 4
                indexes(5) = 5
                indexes(6) = 6
                indexes(7) = 7
                indexes(8) = 8
                indexes(9) = 9
                indexes(10) = 10
                indexes(11) = 11
                indexes(12) = 12
                indexes(13) = 13
                indexes(14) = 14
                indexes(15) = 15
                indexes(16) = 16
                indexes(17) = 17
                indexes(18) = 18
                indexes(19) = 19
                indexes(20) = 20
                indexes(21) = 21
                indexes(22) = 22
                indexes(23) = 23
                indexes(24) = 24
                indexes(25) = 25
                indexes(26) = 26
                indexes(27) = 27
                indexes(28) = 28
                indexes(29) = 29
                indexes(30) = 30
                indexes(31) = 31
                indexes(32) = 32
                indexes(33) = 33
                indexes(34) = 34
                indexes(35) = 35
                indexes(36) = 36
                indexes(37) = 37
                indexes(38) = 38
                indexes(39) = 39
                indexes(40) = 40
                indexes(41) = 41
                indexes(42) = 42
                indexes(43) = 43
                indexes(44) = 44
                indexes(45) = 45
                indexes(46) = 46
                indexes(47) = 47
                indexes(48) = 48
            ' Table 1 is the only non-identity table. Its 31 entries pick a subset of 0..48, and
            ' after position 9 they are not in ascending order (position 15 holds 27 and position
            ' 16 holds 12), so callers must not assume the table is sorted.
            Case 1
                ReDim indexes(30)
                indexes(0) = 0
                indexes(1) = 1
                indexes(2) = 2
                indexes(3) = 3
                indexes(4) = 4
                indexes(5) = 5
                indexes(6) = 6
                indexes(7) = 7
                indexes(8) = 8
                indexes(9) = 9
                indexes(10) = 11
                indexes(11) = 23
                indexes(12) = 24
                indexes(13) = 25
                indexes(14) = 26
                indexes(15) = 27
                indexes(16) = 12
                indexes(17) = 28
                indexes(18) = 15
                indexes(19) = 35
                indexes(20) = 37
                indexes(21) = 38
                indexes(22) = 39
                indexes(23) = 18
                indexes(24) = 41
                indexes(25) = 20
                indexes(26) = 43
                indexes(27) = 44
                indexes(28) = 45
                indexes(29) = 46
                indexes(30) = 48
            Case 2
                ReDim indexes(58)
                indexes(0) = 0
                indexes(1) = 1
                indexes(2) = 2
                indexes(3) = 3
                indexes(4) = 4
                indexes(5) = 5
                indexes(6) = 6
                indexes(7) = 7
                indexes(8) = 8
                indexes(9) = 9
                indexes(10) = 10
                indexes(11) = 11
                indexes(12) = 12
                indexes(13) = 13
                indexes(14) = 14
                indexes(15) = 15
                indexes(16) = 16
                indexes(17) = 17
                indexes(18) = 18
                indexes(19) = 19
                indexes(20) = 20
                indexes(21) = 21
                indexes(22) = 22
                indexes(23) = 23
                indexes(24) = 24
                indexes(25) = 25
                indexes(26) = 26
                indexes(27) = 27
                indexes(28) = 28
                indexes(29) = 29
                indexes(30) = 30
                indexes(31) = 31
                indexes(32) = 32
                indexes(33) = 33
                indexes(34) = 34
                indexes(35) = 35
                indexes(36) = 36
                indexes(37) = 37
                indexes(38) = 38
                indexes(39) = 39
                indexes(40) = 40
                indexes(41) = 41
                indexes(42) = 42
                indexes(43) = 43
                indexes(44) = 44
                indexes(45) = 45
                indexes(46) = 46
                indexes(47) = 47
                indexes(48) = 48
                indexes(49) = 49
                indexes(50) = 50
                indexes(51) = 51
                indexes(52) = 52
                indexes(53) = 53
                indexes(54) = 54
                indexes(55) = 55
                indexes(56) = 56
                indexes(57) = 57
                indexes(58) = 58
            Case 3
                ReDim indexes(52)
                indexes(0) = 0
                indexes(1) = 1
                indexes(2) = 2
                indexes(3) = 3
                indexes(4) = 4
                indexes(5) = 5
                indexes(6) = 6
                indexes(7) = 7
                indexes(8) = 8
                indexes(9) = 9
                indexes(10) = 10
                indexes(11) = 11
                indexes(12) = 12
                indexes(13) = 13
                indexes(14) = 14
                indexes(15) = 15
                indexes(16) = 16
                indexes(17) = 17
                indexes(18) = 18
                indexes(19) = 19
                indexes(20) = 20
                indexes(21) = 21
                indexes(22) = 22
                indexes(23) = 23
                indexes(24) = 24
                indexes(25) = 25
                indexes(26) = 26
                indexes(27) = 27
                indexes(28) = 28
                indexes(29) = 29
                indexes(30) = 30
                indexes(31) = 31
                indexes(32) = 32
                indexes(33) = 33
                indexes(34) = 34
                indexes(35) = 35
                indexes(36) = 36
                indexes(37) = 37
                indexes(38) = 38
                indexes(39) = 39
                indexes(40) = 40
                indexes(41) = 41
                indexes(42) = 42
                indexes(43) = 43
                indexes(44) = 44
                indexes(45) = 45
                indexes(46) = 46
                indexes(47) = 47
                indexes(48) = 48
                indexes(49) = 49
                indexes(50) = 50
                indexes(51) = 51
                indexes(52) = 52
            Case 4
                ReDim indexes(51)
                indexes(0) = 0
                indexes(1) = 1
                indexes(2) = 2
                indexes(3) = 3
                indexes(4) = 4
                indexes(5) = 5
                indexes(6) = 6
                indexes(7) = 7
                indexes(8) = 8
                indexes(9) = 9
                indexes(10) = 10
                indexes(11) = 11
                indexes(12) = 12
                indexes(13) = 13
                indexes(14) = 14
                indexes(15) = 15
                indexes(16) = 16
                indexes(17) = 17
                indexes(18) = 18
                indexes(19) = 19
                indexes(20) = 20
                indexes(21) = 21
                indexes(22) = 22
                indexes(23) = 23
                indexes(24) = 24
                indexes(25) = 25
                indexes(26) = 26
                indexes(27) = 27
                indexes(28) = 28
                indexes(29) = 29
                indexes(30) = 30
                indexes(31) = 31
                indexes(32) = 32
                indexes(33) = 33
                indexes(34) = 34
                indexes(35) = 35
                indexes(36) = 36
                indexes(37) = 37
                indexes(38) = 38
                indexes(39) = 39
                indexes(40) = 40
                indexes(41) = 41
                indexes(42) = 42
                indexes(43) = 43
                indexes(44) = 44
                indexes(45) = 45
                indexes(46) = 46
                indexes(47) = 47
                indexes(48) = 48
                indexes(49) = 49
                indexes(50) = 50
                indexes(51) = 51
            Case 5
                ReDim indexes(35)
                indexes(0) = 0
                indexes(1) = 1
                indexes(2) = 2
                indexes(3) = 3
                indexes(4) = 4
                indexes(5) = 5
                indexes(6) = 6
                indexes(7) = 7
                indexes(8) = 8
                indexes(9) = 9
                indexes(10) = 10
                indexes(11) = 11
                indexes(12) = 12
                indexes(13) = 13
                indexes(14) = 14
                indexes(15) = 15
                indexes(16) = 16
                indexes(17) = 17
                indexes(18) = 18
                indexes(19) = 19
                indexes(20) = 20
                indexes(21) = 21
                indexes(22) = 22
                indexes(23) = 23
                indexes(24) = 24
                indexes(25) = 25
                indexes(26) = 26
                indexes(27) = 27
                indexes(28) = 28
                indexes(29) = 29
                indexes(30) = 30
                indexes(31) = 31
                indexes(32) = 32
                indexes(33) = 33
                indexes(34) = 34
                indexes(35) = 35
        End Select
        ' The value is derived from the array length after ReDim, so ReDim indexes(48) gives 48
        ' even though 49 entries exist.
        lastIndex = indexes.Length - 1
    End Sub

    ''' <summary>
    ''' Opens the axis-extension form for one axis and writes the edited metadata back to the
    ''' caller's meta only when the form was not cancelled.
    ''' </summary>
    Public Sub ShowAxisExtendDialog(ByRef meta As LegendStructures.MetaType, ByRef axisText As String, ByVal axisId As Integer)
        Dim frm As ZENDEZO.AxisExtendFrm
        ' The snapshot is taken before the form sees anything, so a cancel restores exactly what
        ' the caller passed in.
        Dim savedMeta As LegendStructures.MetaType = meta.Clone()
        frm = AppHost.Forms.CreateAxisExtendForm()
        frm.AxisText = axisText
        ' The form edits its own clone rather than the caller's structure, so no change reaches
        ' meta until the form closes without cancelling.
        frm.MetaData = meta.Clone()
        frm.AxisId = axisId
        Dim result As DialogResult = frm.ShowDialog()
        ' The choice rests on the form's Cancelled flag, not on the returned DialogResult.
        If frm.Cancelled Then
            meta = savedMeta.Clone()
        Else
            meta = frm.MetaData.Clone()
        End If
        frm.Dispose()
        frm = Nothing
    End Sub
    ''' <summary>
    ''' Returns the margin p to add at each end of a span so that p is the given fraction of the
    ''' padded total, that is, p = f × span / (1 − 2f). For first = 100, second = 0 and f = 0.02,
    ''' this gives |−4 / 1.92| ≈ 2.083, and 2.083 is 2% of the padded span of 104.17.
    ''' </summary>
    Friend Function ComputePadding(ByVal first As Double, ByVal second As Double, Optional ByVal fraction As Double = 0.02) As Double
        Try
            ' Abs makes the result independent of argument order, so a reversed pair such as (max,
            ' min) gives the same padding.
            ComputePadding = Math.Abs((2.0# * fraction * (second - first)) / (2.0# * (1.0# - 2.0# * fraction)))
        Catch ex As System.Exception
            ComputePadding = 0.0#
        End Try
    End Function
    ''' <summary>
    ''' Sets the nice minimum and maximum for axis from the raw data range according to its Scale,
    ''' copies the same range to oppositeAxis, and then formats the labels of both axes. Scale
    ''' values other than 0, 1 and 2 leave the ranges untouched and only reformat the labels.
    ''' </summary>
    Public Sub ApplyAxisScale(ByRef axis As LegendStructures.AxisParmsType, ByRef oppositeAxis As LegendStructures.AxisParmsType, ByVal dataMin As Double, ByVal dataMax As Double, Optional ByVal refreshLabels As Boolean = False)
        Select Case axis.Scale
            ' Scale 0 uses the raw data extremes unchanged as the nice range.
            Case 0
                axis.Ref.DataMaxNice = dataMax
                axis.Ref.DataMinNice = dataMin
                oppositeAxis.Ref.DataMaxNice = dataMax
                oppositeAxis.Ref.DataMinNice = dataMin
            Case 1
                ' With DisplayIndexes set, the range is widened by a 2% margin at each end instead
                ' of being rounded to ticks. For data 0 to 100 the result is about −2.083 to
                ' 102.083.
                If axis.DisplayIndexes Then
                    Dim padding As Double
                    padding = ComputePadding(dataMax, dataMin, 0.02)

                    axis.Ref.DataMaxNice = dataMax + padding
                    axis.Ref.DataMinNice = dataMin - padding

                    oppositeAxis.Ref.DataMaxNice = dataMax + padding
                    oppositeAxis.Ref.DataMinNice = dataMin - padding
                Else
                    ' Otherwise CurveFitting.ComputeAxisTicks is given axis.Ref's nice fields to
                    ' fill, and the lines below copy the axis's nice range to the opposite axis.
                    CurveFitting.ComputeAxisTicks(dataMin, dataMax, axis.Ref.DataMinNice, axis.Ref.DataMaxNice, axis.Scale, axis.LogBaseId)
                    oppositeAxis.Ref.DataMaxNice = axis.Ref.DataMaxNice
                    oppositeAxis.Ref.DataMinNice = axis.Ref.DataMinNice
                End If
            Case 2
                CurveFitting.ComputeAxisTicks(dataMin, dataMax, axis.Ref.DataMinNice, axis.Ref.DataMaxNice, axis.Scale, axis.LogBaseId)
                oppositeAxis.Ref.DataMaxNice = axis.Ref.DataMaxNice
                oppositeAxis.Ref.DataMinNice = axis.Ref.DataMinNice

                Dim logBase As Double
                ' Reference lines are converted only when positive, so zero or negative values are
                ' never passed to the logarithm. The base is LogBaseId + 2, so LogBaseId 8 gives
                ' base 10.
                If axis.Ref.MaxLine > 0.0# Then
                    ' A MaxLine equal to GlobalSettings.UpdateTimestampValue is replaced by the
                    ' log of dataMax; any other positive value is replaced by its own log.
                    If axis.Ref.MaxLine = GlobalSettings.UpdateTimestampValue Then
                        logBase = axis.LogBaseId + 2
                        axis.Ref.MaxLine = SpecialFunctions.LogBase(dataMax, logBase)
                    Else
                        logBase = axis.LogBaseId + 2
                        axis.Ref.MaxLine = SpecialFunctions.LogBase(axis.Ref.MaxLine, logBase)
                    End If
                    oppositeAxis.Ref.MaxLine = axis.Ref.MaxLine
                End If
                If axis.Ref.MinLine > 0.0# Then
                    ' MinLine follows the same rule as MaxLine, using dataMin when it matches
                    ' GlobalSettings.UpdateTimestampValue.
                    If axis.Ref.MinLine = GlobalSettings.UpdateTimestampValue Then
                        logBase = axis.LogBaseId + 2
                        axis.Ref.MinLine = SpecialFunctions.LogBase(dataMin, logBase)
                    Else
                        logBase = axis.LogBaseId + 2
                        axis.Ref.MinLine = SpecialFunctions.LogBase(axis.Ref.MinLine, logBase)
                    End If
                    oppositeAxis.Ref.MinLine = axis.Ref.MinLine
                End If

                ' LogFormat 1 resets both label alignment slots, 0 and 1, on both axes, so the
                ' pair stays consistent.
                If axis.LogFormat = 1 Then
                    axis.Ref.Label.HortAlign(0) = 0
                    oppositeAxis.Ref.Label.HortAlign(0) = 0
                    axis.Ref.Label.HortAlign(1) = 0
                    oppositeAxis.Ref.Label.HortAlign(1) = 0
                End If
        End Select
        ' This call runs for every Scale value, after the nice ranges above are final.
        LabelFormatter.FormatAxisLabels(axis, oppositeAxis, refreshLabels)
    End Sub
    ''' <summary>
    ''' Makes each axis record the other's Scale and LogBaseId. The assignments are symmetric, so
    ''' the call should follow any change to either axis's scale or base.
    ''' </summary>
    Public Sub SyncOppositeAxes(ByRef axis As LegendStructures.AxisParmsType, ByRef oppositeAxis As LegendStructures.AxisParmsType)
        axis.ScaleOpposite = oppositeAxis.Scale
        axis.LogBaseIdOpposite = oppositeAxis.LogBaseId
        oppositeAxis.ScaleOpposite = axis.Scale
        oppositeAxis.LogBaseIdOpposite = axis.LogBaseId
    End Sub
    ''' <summary>
    ''' Produces usable limits from a minimum and maximum that may be the missing-value marker
    ''' −1.7E+308. Both missing gives 0 to 1. A missing min gives max−1 to max, and a missing max
    ''' gives min to min+1, so min 5 with no max yields 5 to 6. The final pair is then passed to
    ''' CurveFitting.EnsureOrderedRange.
    ''' </summary>
    Public Sub NormalizeAxisLimits(ByVal minValue As Double, ByVal maxValue As Double, ByRef lowerLimit As Double, ByRef upperLimit As Double)
        If minValue = -1.7E+308 Then
            If maxValue = -1.7E+308 Then
                lowerLimit = 0.0#
                upperLimit = 1.0#
            Else
                upperLimit = maxValue
                lowerLimit = maxValue - 1.0#
            End If
        ElseIf maxValue = -1.7E+308 Then
            lowerLimit = minValue
            upperLimit = minValue + 1.0#
        Else
            lowerLimit = minValue
            upperLimit = maxValue
        End If
        CurveFitting.EnsureOrderedRange(lowerLimit, upperLimit)
    End Sub

    ''' <summary>
    ''' Widens dataMin and dataMax to cover every non-missing value at indices 1..count of both
    ''' arrays, after passing the new extremes through ScaleValue. The routine only ever extends the
    ''' incoming range, so the caller must seed dataMin and dataMax before the first call.
    ''' </summary>
    Friend Sub UpdateDataExtremes(ByVal count As Integer, ByVal values1() As Double, ByVal values2() As Double, ByVal scaleType As Integer, ByVal logBaseId As Integer, ByRef dataMin As Double, ByRef dataMax As Double)
        ' With no rows, the incoming extremes are returned unchanged.
        If count < 1 Then
            Return
        End If
        Dim maxValue As Double
        ' The accumulators start at the opposite ends of the Double range, so the first valid
        ' value replaces both.
        Dim minValue As Double = 1.0E+308
        maxValue = -1.0E+308
        ' Indexing starts at 1, so element 0 of each array is ignored, and both arrays need at
        ' least count + 1 elements.
        For idx As Integer = 1 To count
            ' Entries equal to −1.7E+308 are missing values and are excluded from both the minimum
            ' and the maximum.
            If values1(idx) <> -1.7E+308 Then
                If values1(idx) > maxValue Then
                    maxValue = values1(idx)
                End If
                If values1(idx) < minValue Then
                    minValue = values1(idx)
                End If
            End If
            If values2(idx) <> -1.7E+308 Then
                If values2(idx) > maxValue Then
                    maxValue = values2(idx)
                End If
                If values2(idx) < minValue Then
                    minValue = values2(idx)
                End If
            End If
        Next idx
        ' If every entry was missing, minValue is still 1.0E+308 and nothing is changed. For
        ' example, values1 = (3, missing) and values2 = (7, 1) give a raw range of 1 to 7 before
        ' scaling.
        If (minValue <> 1.0E+308) And (minValue <> -1.7E+308) Then
            ' Both extremes are scaled before the comparison, so dataMin and dataMax hold values
            ' in the axis's scaled units.
            minValue = ScaleValue(minValue, scaleType, logBaseId)
            maxValue = ScaleValue(maxValue, scaleType, logBaseId)
            If maxValue > dataMax Then
                dataMax = maxValue
            End If
            If minValue < dataMin Then
                dataMin = minValue
            End If
        End If
    End Sub

End Module
End Namespace
