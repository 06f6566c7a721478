Namespace Reporting
Partial Module KMPlotFileModule


    ''' <summary>
    ''' d is only read. e.SPL and e.SPL.Labels are written and used without being created here, so
    ''' they must already be part of the e the caller passes in. The arrays inside e (LineData,
    ''' GroupName, Groups, XYData) are re-created with ReDim, so any earlier contents are discarded.
    ''' </summary>
    Friend Sub FillPlotData(ByVal d As KMPlotType, ByRef e As KMPlotInType)


        Dim j As Integer
        Dim ExGroup As Integer

        ' ExGroup is the raw group count from d.Ex. It sizes the group-name table and the Groups
        ' array of most line kinds, even when Has1Group reduces the count reported in SPL to 1.
        ExGroup = d.Ex.NumGroups

        ' Has1Group changes only SPL.NumGroups. The LineData group counts set further down still
        ' come from ExGroup for most kinds, so the line data can hold several groups while SPL
        ' reports one.
        If d.Has1Group Then
            e.SPL.NumGroups = 1
        Else
            e.SPL.NumGroups = ExGroup
        End If



        ' The line count is copied first because the ReDim on the next line and every later loop
        ' over lines (at-risk, cloning, labelling, rescaling) use e.MaxDataIndex as their upper
        ' bound.
        e.MaxDataIndex = d.MaxDataIndex
        ReDim e.LineData(e.MaxDataIndex)

        ' GroupName gets indices 0 to ExGroup. Slot 0 stays empty and names are stored from index
        ' 1, matching the 1-based group loops used throughout.
        ReDim e.SPL.GroupName(ExGroup)

        For j = 1 To ExGroup
            ' Each name is the same string-table text with the group number appended, so group 3
            ' gets that text followed by "3". The group labels near the end of the method are
            ' built the same way.
            e.SPL.GroupName(j) = StringTable.ReadString(62041) & j.ToString
        Next

        e.SPL.Labels.LoadLabels()

        Dim p As Integer
        ' datadiff, postdata and prerrdata are scratch Doubles reused for unrelated jobs:
        ' temporaries in the 1-minus swap, the vertical offset for FitLine, and the previous X
        ' tracker in the at-risk passes. Check which role a variable holds at a given point before
        ' reusing it.
        Dim datadiff, postdata, prerrdata As Double
        Dim row, k, group As Integer
        Dim prevCensor, incrow As Integer

        ' Each Case builds one fixed dataset. Most branches follow the same pattern: set
        ' NumGroups, ReDim Groups to 0..NumGroups, start Groups(1).XYData with only slot 0, append
        ' points with AddDataPoint, then ReDim Preserve XYData to NumDataPoints. A kind not listed
        ' here leaves LineData as the earlier ReDim created it.
        Select Case d.DataType
            Case DataKind.Empty, DataKind.Grid, DataKind.ConfidenceBand
                'KM1
                p = 1

                ' NumGroups comes from ExGroup, so a multi-group plot of this kind gets its extra
                ' groups from the cloning loop after the Select. Only Groups(1) receives points
                ' here.
                e.LineData(p).NumGroups = ExGroup
                ' ReDim gives NumGroups + 1 slots (0 to NumGroups). Slot 0 is unused and slots 2
                ' and up stay empty until the cloning loop fills them.
                ReDim e.LineData(p).Groups(e.LineData(p).NumGroups)
                ' XYData starts with only index 0. The points appended below are read back later
                ' from index 1 to NumDataPoints, so index 0 never holds a plotted point.
                ReDim e.LineData(p).Groups(1).XYData(0)

                ' For ConfidenceBand the leading point (0, 1.0) is left out, so that series starts
                ' at X 12.5 instead of X 0. Because the cloning loop leaves row 1 unshifted, this
                ' also changes which X stays fixed in groups 2 and up.
                If d.DataType <> DataKind.ConfidenceBand Then
                    AddDataPoint(0.0, 1.0, 1.0, 1.0, 0, e.LineData(p).Groups(1))
                End If

                ' The second fixed point, (12.5, 1.0), is also skipped for ConfidenceBand, so that
                ' curve begins directly at the first drop to 0.94118. Empty and Grid keep both
                ' leading points.
                If d.DataType <> DataKind.ConfidenceBand Then
                    AddDataPoint(12.5, 1.0, 1.0, 1.0, 0, e.LineData(p).Groups(1))
                End If

                ' Most points come in pairs that share an X. The first point of a pair carries the
                ' old level and the second carries the new one, so drawn in order they form the
                ' vertical risers of a step curve. For example, at X 24.4 the level falls from
                ' 0.94118 to 0.88235.
                AddDataPoint(12.5, 0.94118, 0.82933, 1.0, 0, e.LineData(p).Groups(1))
                AddDataPoint(24.4, 0.94118, 0.82933, 1.0, 0, e.LineData(p).Groups(1))
                AddDataPoint(24.4, 0.88235, 0.7292, 1.0, 0, e.LineData(p).Groups(1))
                ' Single points like this one break the pair pattern. They have 1 in the fifth
                ' argument and zeros in the third and fourth, and the next point repeats the
                ' current level with its earlier third and fourth values (0.7292, 1.0).
                AddDataPoint(36.0, 0.88235, 0.0, 0.0, 1, e.LineData(p).Groups(1))
                AddDataPoint(58.2, 0.88235, 0.7292, 1.0, 0, e.LineData(p).Groups(1))
                AddDataPoint(58.2, 0.81933, 0.63387, 1.0, 0, e.LineData(p).Groups(1))
                AddDataPoint(68.0, 0.81933, 0.63387, 1.0, 0, e.LineData(p).Groups(1))
                AddDataPoint(68.0, 0.7563, 0.548, 0.96461, 0, e.LineData(p).Groups(1))
                AddDataPoint(69.1, 0.7563, 0.548, 0.96461, 0, e.LineData(p).Groups(1))
                AddDataPoint(69.1, 0.69328, 0.46867, 0.91788, 0, e.LineData(p).Groups(1))
                AddDataPoint(80.0, 0.69328, 0.0, 0.0, 1, e.LineData(p).Groups(1))
                AddDataPoint(95.5, 0.69328, 0.46867, 0.91788, 0, e.LineData(p).Groups(1))
                AddDataPoint(95.5, 0.62395, 0.3842, 0.8637, 0, e.LineData(p).Groups(1))
                AddDataPoint(96.6, 0.62395, 0.3842, 0.8637, 0, e.LineData(p).Groups(1))
                AddDataPoint(96.6, 0.55462, 0.30597, 0.80328, 0, e.LineData(p).Groups(1))
                AddDataPoint(97.0, 0.55462, 0.30597, 0.80328, 0, e.LineData(p).Groups(1))
                AddDataPoint(97.0, 0.48529, 0.23332, 0.73727, 0, e.LineData(p).Groups(1))
                AddDataPoint(105.0, 0.48529, 0.0, 0.0, 1, e.LineData(p).Groups(1))
                AddDataPoint(114.2, 0.48529, 0.23332, 0.73727, 0, e.LineData(p).Groups(1))
                AddDataPoint(114.2, 0.40441, 0.14939, 0.65943, 0, e.LineData(p).Groups(1))
                AddDataPoint(118.0, 0.40441, 0.0, 0.0, 1, e.LineData(p).Groups(1))
                AddDataPoint(123.2, 0.40441, 0.14939, 0.65943, 0, e.LineData(p).Groups(1))
                AddDataPoint(123.2, 0.30331, 0.04634, 0.56028, 0, e.LineData(p).Groups(1))
                AddDataPoint(125.6, 0.30331, 0.04634, 0.56028, 0, e.LineData(p).Groups(1))
                AddDataPoint(125.6, 0.20221, 0.0, 0.43784, 0, e.LineData(p).Groups(1))
                ' Two flagged single points come in a row here, at X 134.0 and 152.7. The closing
                ' point at 152.7 then repeats the level with flag 0, so the last X appears twice
                ' with different flags.
                AddDataPoint(134.0, 0.20221, 0.0, 0.0, 1, e.LineData(p).Groups(1))
                AddDataPoint(152.7, 0.20221, 0.0, 0.0, 1, e.LineData(p).Groups(1))
                AddDataPoint(152.7, 0.20221, 0.0, 0.43784, 0, e.LineData(p).Groups(1))

                ' ReDim Preserve resizes XYData to 0..NumDataPoints and keeps existing entries.
                ' Any spare capacity past the last appended point is dropped, so the upper bound
                ' of the array matches NumDataPoints for the loops that follow.
                ReDim Preserve e.LineData(p).Groups(1).XYData(e.LineData(p).Groups(1).NumDataPoints)

                'Log KM1 CL values

                If d.DataType = DataKind.Grid Or d.DataType = DataKind.ConfidenceBand Then
                    ' For Grid and ConfidenceBand every point is reflected as 1 minus value, and
                    ' the bounds swap roles because reflection reverses their order. For the point
                    ' (12.5, 0.94118, 0.82933, 1.0): Y becomes 0.05882, the new Upper is 1 -
                    ' 0.82933 = 0.17067, and the new Lower is 1 - 1.0 = 0.0. Without the swap,
                    ' Lower would end up above Upper.
                    For row = 1 To e.LineData(p).Groups(1).NumDataPoints

                        'take logs as 1 - cl
                        prerrdata = 1.0 - e.LineData(p).Groups(1).XYData(row).Y
                        ' The old Lower is read before any field is overwritten. Assigning Upper
                        ' first and then reading it would mix old and new values within one point.
                        postdata = 1.0 - e.LineData(p).Groups(1).XYData(row).Lower
                        datadiff = 1.0 - e.LineData(p).Groups(1).XYData(row).Upper
                        ' Stores are done only after all three reflected values are held in
                        ' locals, because each store overwrites a field that another computation
                        ' needs.
                        e.LineData(p).Groups(1).XYData(row).Y = prerrdata
                        e.LineData(p).Groups(1).XYData(row).Upper = postdata
                        e.LineData(p).Groups(1).XYData(row).Lower = datadiff
                    Next
                End If

                ' MaxDataIndex is the upper bound of the LineData array created earlier. With a
                ' value of 1 there is no index 2, so the second series is added only when the
                ' caller asked for at least two lines.
                If e.MaxDataIndex > 1 Then

                    ' KM2

                    e.LineData(2).NumGroups = ExGroup
                    ReDim e.LineData(2).Groups(e.LineData(2).NumGroups)

                    ReDim e.LineData(2).Groups(1).XYData(0)

                    ' Two identical starting points at (0, 1.0) come before an evenly spaced grid.
                    ' X advances by 25/6 (about 4.16667) for 38 steps, from 4.16667 to 158.33333,
                    ' with no paired risers, so this series draws as a smooth curve rather than a
                    ' step curve.
                    AddDataPoint(0.0, 1.0, 1.0, 1.0, 0, e.LineData(2).Groups(1))
                    AddDataPoint(0.0, 1.0, 1.0, 1.0, 0, e.LineData(2).Groups(1))
                    AddDataPoint(4.16666666666667, 0.99886, 0.9641, 0.99996, 0, e.LineData(2).Groups(1))
                    AddDataPoint(8.33333333333333, 0.99541, 0.92982, 0.99971, 0, e.LineData(2).Groups(1))
                    AddDataPoint(12.5, 0.98964, 0.89652, 0.99901, 0, e.LineData(2).Groups(1))
                    AddDataPoint(16.6666666666667, 0.98157, 0.86403, 0.99764, 0, e.LineData(2).Groups(1))
                    AddDataPoint(20.8333333333333, 0.97125, 0.83226, 0.99538, 0, e.LineData(2).Groups(1))
                    AddDataPoint(25.0, 0.95875, 0.80112, 0.99203, 0, e.LineData(2).Groups(1))
                    AddDataPoint(29.1666666666667, 0.94414, 0.77054, 0.9874, 0, e.LineData(2).Groups(1))
                    AddDataPoint(33.3333333333333, 0.92752, 0.74047, 0.98134, 0, e.LineData(2).Groups(1))
                    AddDataPoint(37.5, 0.909, 0.71082, 0.97368, 0, e.LineData(2).Groups(1))
                    AddDataPoint(41.6666666666667, 0.8887, 0.68154, 0.96434, 0, e.LineData(2).Groups(1))
                    AddDataPoint(45.8333333333333, 0.86676, 0.65257, 0.95323, 0, e.LineData(2).Groups(1))
                    AddDataPoint(50.0, 0.84332, 0.62384, 0.94031, 0, e.LineData(2).Groups(1))
                    AddDataPoint(54.1666666666667, 0.81852, 0.59529, 0.9256, 0, e.LineData(2).Groups(1))
                    AddDataPoint(58.3333333333333, 0.79253, 0.56687, 0.90914, 0, e.LineData(2).Groups(1))
                    AddDataPoint(62.5, 0.7655, 0.53851, 0.89103, 0, e.LineData(2).Groups(1))
                    AddDataPoint(66.6666666666667, 0.73759, 0.51017, 0.8714, 0, e.LineData(2).Groups(1))
                    AddDataPoint(70.8333333333333, 0.70897, 0.48183, 0.85043, 0, e.LineData(2).Groups(1))
                    AddDataPoint(75.0, 0.67981, 0.45345, 0.82833, 0, e.LineData(2).Groups(1))
                    AddDataPoint(79.1666666666667, 0.65025, 0.42505, 0.80532, 0, e.LineData(2).Groups(1))
                    AddDataPoint(83.3333333333333, 0.62046, 0.39664, 0.78165, 0, e.LineData(2).Groups(1))
                    AddDataPoint(87.5, 0.59059, 0.36829, 0.75756, 0, e.LineData(2).Groups(1))
                    AddDataPoint(91.6666666666667, 0.56079, 0.34008, 0.73331, 0, e.LineData(2).Groups(1))
                    AddDataPoint(95.8333333333334, 0.53118, 0.31213, 0.70911, 0, e.LineData(2).Groups(1))
                    AddDataPoint(100.0, 0.50191, 0.28458, 0.68516, 0, e.LineData(2).Groups(1))
                    AddDataPoint(104.166666666667, 0.47309, 0.25762, 0.66163, 0, e.LineData(2).Groups(1))
                    AddDataPoint(108.333333333333, 0.44483, 0.23144, 0.63865, 0, e.LineData(2).Groups(1))
                    AddDataPoint(112.5, 0.41724, 0.20624, 0.61634, 0, e.LineData(2).Groups(1))
                    AddDataPoint(116.666666666667, 0.39039, 0.1822, 0.59475, 0, e.LineData(2).Groups(1))
                    AddDataPoint(120.833333333333, 0.36438, 0.15952, 0.57393, 0, e.LineData(2).Groups(1))
                    AddDataPoint(125.0, 0.33926, 0.13835, 0.55391, 0, e.LineData(2).Groups(1))
                    AddDataPoint(129.166666666667, 0.3151, 0.11881, 0.53468, 0, e.LineData(2).Groups(1))
                    AddDataPoint(133.333333333333, 0.29194, 0.101, 0.51624, 0, e.LineData(2).Groups(1))
                    AddDataPoint(137.5, 0.26982, 0.08496, 0.49857, 0, e.LineData(2).Groups(1))
                    AddDataPoint(141.666666666667, 0.24876, 0.07069, 0.48164, 0, e.LineData(2).Groups(1))
                    AddDataPoint(145.833333333333, 0.22878, 0.05816, 0.46541, 0, e.LineData(2).Groups(1))
                    AddDataPoint(150.0, 0.20988, 0.0473, 0.44987, 0, e.LineData(2).Groups(1))
                    AddDataPoint(154.166666666667, 0.19207, 0.03801, 0.43496, 0, e.LineData(2).Groups(1))
                    AddDataPoint(158.333333333333, 0.17534, 0.03018, 0.42067, 0, e.LineData(2).Groups(1))
                    ReDim Preserve e.LineData(2).Groups(1).XYData(e.LineData(2).Groups(1).NumDataPoints)

                    'Log KM2 CL values

                    If d.DataType = DataKind.Grid Or d.DataType = DataKind.ConfidenceBand Then
                        For row = 1 To e.LineData(2).Groups(1).NumDataPoints

                            'take logs as 1 - cl
                            prerrdata = 1.0 - e.LineData(2).Groups(1).XYData(row).Y
                            postdata = 1.0 - e.LineData(2).Groups(1).XYData(row).Lower
                            datadiff = 1.0 - e.LineData(2).Groups(1).XYData(row).Upper
                            e.LineData(2).Groups(1).XYData(row).Y = prerrdata
                            e.LineData(2).Groups(1).XYData(row).Upper = postdata
                            e.LineData(2).Groups(1).XYData(row).Lower = datadiff
                        Next
                    End If

                End If

            ' Frame reuses the X layout of the step curve (pairs of points at 12.5, 24.4, 58.2 and
            ' so on, with single flagged points at 36, 80, 105, 118, 134 and 152.7), but its Y
            ' values rise from 0. No reflection is applied to this kind.
            Case DataKind.Frame


                'Pred KM

                p = 1
                e.LineData(p).NumGroups = ExGroup
                ReDim e.LineData(p).Groups(e.LineData(p).NumGroups)

                ReDim e.LineData(p).Groups(1).XYData(0)

                ' The series starts flat at Y 0 from X 0 to X 12.5, then steps up to 0.06062 at
                ' the first shared X.
                AddDataPoint(0.0, 0.0, 0.0, 0.0, 0, e.LineData(p).Groups(1))

                AddDataPoint(12.5, 0.0, 0.0, 0.0, 0, e.LineData(p).Groups(1))

                AddDataPoint(12.5, 0.06062, 0.0, 0.18714, 0, e.LineData(p).Groups(1))
                AddDataPoint(24.4, 0.06062, 0.0, 0.18714, 0, e.LineData(p).Groups(1))

                AddDataPoint(24.4, 0.12516, 0.0, 0.31581, 0, e.LineData(p).Groups(1))
                AddDataPoint(36.0, 0.12516, 0.0, 0.0, 1, e.LineData(p).Groups(1))

                AddDataPoint(58.2, 0.12516, 0.0, 0.31581, 0, e.LineData(p).Groups(1))
                AddDataPoint(58.2, 0.19927, 0.0, 0.45591, 0, e.LineData(p).Groups(1))
                AddDataPoint(68.0, 0.19927, 0.0, 0.45591, 0, e.LineData(p).Groups(1))


                ' From this point on the third argument is above zero (0.03603 here). Earlier
                ' non-flagged points carry 0.0 there, while the fourth argument keeps increasing.
                AddDataPoint(68.0, 0.27931, 0.03603, 0.60149, 0, e.LineData(p).Groups(1))
                AddDataPoint(69.1, 0.27931, 0.03603, 0.60149, 0, e.LineData(p).Groups(1))

                AddDataPoint(69.1, 0.36633, 0.08568, 0.75786, 0, e.LineData(p).Groups(1))
                AddDataPoint(80.0, 0.36633, 0.0, 0.0, 1, e.LineData(p).Groups(1))
                AddDataPoint(95.5, 0.36633, 0.08568, 0.75786, 0, e.LineData(p).Groups(1))
                AddDataPoint(95.5, 0.47169, 0.14653, 0.95659, 0, e.LineData(p).Groups(1))
                AddDataPoint(96.6, 0.47169, 0.14653, 0.95659, 0, e.LineData(p).Groups(1))
                AddDataPoint(96.6, 0.58947, 0.21906, 1.18427, 0, e.LineData(p).Groups(1))
                AddDataPoint(97.0, 0.58947, 0.21906, 1.18427, 0, e.LineData(p).Groups(1))
                AddDataPoint(97.0, 0.723, 0.3048, 1.45536, 0, e.LineData(p).Groups(1))
                AddDataPoint(105.0, 0.723, 0.0, 0.0, 1, e.LineData(p).Groups(1))
                AddDataPoint(114.2, 0.723, 0.3048, 1.45536, 0, e.LineData(p).Groups(1))
                AddDataPoint(114.2, 0.90532, 0.41638, 1.90117, 0, e.LineData(p).Groups(1))
                AddDataPoint(118.0, 0.90532, 0.0, 0.0, 1, e.LineData(p).Groups(1))
                AddDataPoint(123.2, 0.90532, 0.41638, 1.90117, 0, e.LineData(p).Groups(1))
                ' The fourth argument goes above 1 here (3.0717 and then 4.08874). This series is
                ' not confined to 0..1, and the rescale step, not the data, decides the final axis
                ' range.
                AddDataPoint(123.2, 1.193, 0.57933, 3.0717, 0, e.LineData(p).Groups(1))
                AddDataPoint(125.6, 1.193, 0.57933, 3.0717, 0, e.LineData(p).Groups(1))
                AddDataPoint(125.6, 1.59847, 0.82589, 4.08874, 0, e.LineData(p).Groups(1))
                AddDataPoint(134.0, 1.59847, 0.0, 0.0, 1, e.LineData(p).Groups(1))
                AddDataPoint(152.7, 1.59847, 0.0, 0.0, 1, e.LineData(p).Groups(1))
                AddDataPoint(152.7, 1.59847, 0.82589, 4.08874, 0, e.LineData(p).Groups(1))

                ' The second Frame series uses the same 25/6 grid as the smooth curve in the Empty
                ' branch, with Y rising from 0 instead of falling from 1.
                If e.MaxDataIndex > 1 Then

                    ' PredKM2


                    e.LineData(2).NumGroups = ExGroup

                    ReDim e.LineData(2).Groups(e.LineData(2).NumGroups)

                    ReDim e.LineData(2).Groups(1).XYData(0)


                    ' The two zero points at X 0 mirror the doubled starting point of the other
                    ' smooth series, so both kinds begin with the same number of points before the
                    ' grid starts.
                    AddDataPoint(0.0, 0.0, 0.0, 0.0, 0, e.LineData(2).Groups(1))
                    AddDataPoint(0.0, 0.0, 0.0, 0.0, 0, e.LineData(2).Groups(1))

                    AddDataPoint(4.16666666666667, 0.00114, 0.00004, 0.03656, 0, e.LineData(2).Groups(1))
                    AddDataPoint(8.33333333333333, 0.0046, 0.00029, 0.07276, 0, e.LineData(2).Groups(1))
                    AddDataPoint(12.5, 0.01041, 0.00099, 0.10923, 0, e.LineData(2).Groups(1))
                    AddDataPoint(16.6666666666667, 0.0186, 0.00237, 0.14614, 0, e.LineData(2).Groups(1))
                    AddDataPoint(20.8333333333333, 0.02917, 0.00463, 0.18361, 0, e.LineData(2).Groups(1))
                    AddDataPoint(25.0, 0.04213, 0.008, 0.22174, 0, e.LineData(2).Groups(1))
                    AddDataPoint(29.1666666666667, 0.05748, 0.01268, 0.26066, 0, e.LineData(2).Groups(1))
                    AddDataPoint(33.3333333333333, 0.07524, 0.01884, 0.30047, 0, e.LineData(2).Groups(1))
                    AddDataPoint(37.5, 0.09541, 0.02667, 0.34133, 0, e.LineData(2).Groups(1))
                    AddDataPoint(41.6666666666667, 0.11799, 0.03631, 0.38339, 0, e.LineData(2).Groups(1))
                    AddDataPoint(45.8333333333333, 0.14299, 0.0479, 0.42683, 0, e.LineData(2).Groups(1))

                    AddDataPoint(50.0, 0.17041, 0.06154, 0.47186, 0, e.LineData(2).Groups(1))
                    AddDataPoint(54.1666666666667, 0.20025, 0.07731, 0.5187, 0, e.LineData(2).Groups(1))
                    AddDataPoint(58.3333333333333, 0.23253, 0.09525, 0.56763, 0, e.LineData(2).Groups(1))
                    AddDataPoint(62.5, 0.26723, 0.11537, 0.61895, 0, e.LineData(2).Groups(1))
                    AddDataPoint(66.6666666666667, 0.30436, 0.13765, 0.673, 0, e.LineData(2).Groups(1))
                    AddDataPoint(70.8333333333333, 0.34394, 0.16201, 0.73016, 0, e.LineData(2).Groups(1))
                    AddDataPoint(75.0, 0.38595, 0.18835, 0.79086, 0, e.LineData(2).Groups(1))
                    AddDataPoint(79.1666666666667, 0.4304, 0.21652, 0.85555, 0, e.LineData(2).Groups(1))
                    AddDataPoint(83.3333333333333, 0.47729, 0.24635, 0.92472, 0, e.LineData(2).Groups(1))
                    AddDataPoint(87.5, 0.52663, 0.27765, 0.99888, 0, e.LineData(2).Groups(1))
                    AddDataPoint(91.6666666666667, 0.57841, 0.31019, 1.07858, 0, e.LineData(2).Groups(1))
                    AddDataPoint(95.8333333333334, 0.63265, 0.34375, 1.16435, 0, e.LineData(2).Groups(1))
                    AddDataPoint(100.0, 0.68933, 0.37811, 1.25673, 0, e.LineData(2).Groups(1))
                    AddDataPoint(104.166666666667, 0.74847, 0.41305, 1.35625, 0, e.LineData(2).Groups(1))
                    AddDataPoint(108.333333333333, 0.81006, 0.44839, 1.46342, 0, e.LineData(2).Groups(1))
                    AddDataPoint(112.5, 0.8741, 0.48396, 1.57873, 0, e.LineData(2).Groups(1))
                    AddDataPoint(116.666666666667, 0.9406, 0.51962, 1.70265, 0, e.LineData(2).Groups(1))
                    AddDataPoint(120.833333333333, 1.00956, 0.55525, 1.83559, 0, e.LineData(2).Groups(1))
                    AddDataPoint(125.0, 1.08098, 0.59076, 1.97798, 0, e.LineData(2).Groups(1))
                    AddDataPoint(129.166666666667, 1.15486, 0.62609, 2.13021, 0, e.LineData(2).Groups(1))
                    AddDataPoint(133.333333333333, 1.2312, 0.66118, 2.29264, 0, e.LineData(2).Groups(1))
                    AddDataPoint(137.5, 1.31, 0.69601, 2.46562, 0, e.LineData(2).Groups(1))
                    AddDataPoint(141.666666666667, 1.39127, 0.73057, 2.64951, 0, e.LineData(2).Groups(1))
                    AddDataPoint(145.833333333333, 1.47501, 0.76483, 2.84462, 0, e.LineData(2).Groups(1))
                    AddDataPoint(150.0, 1.56121, 0.79881, 3.05128, 0, e.LineData(2).Groups(1))
                    AddDataPoint(154.166666666667, 1.64988, 0.8325, 3.26981, 0, e.LineData(2).Groups(1))
                    AddDataPoint(158.333333333333, 1.74102, 0.86591, 3.50053, 0, e.LineData(2).Groups(1))

                    ReDim Preserve e.LineData(2).Groups(1).XYData(e.LineData(2).Groups(1).NumDataPoints)
                End If

            ' Axes builds a denser series. Four points sit at X 0, followed by 48 points spaced
            ' 125.6/48 (about 2.61667) apart, ending at exactly 125.6. Flat runs repeat the same Y
            ' and bounds over several grid steps.
            Case DataKind.Axes

                'Pred KM
                p = 1
                e.LineData(p).NumGroups = ExGroup
                ReDim e.LineData(p).Groups(e.LineData(p).NumGroups)

                ReDim e.LineData(p).Groups(1).XYData(0)

                AddDataPoint(0.0, 0.0, 0.0, 0.0, 0, e.LineData(p).Groups(1))
                AddDataPoint(0.0, 0.0, 0.0, 0.0, 0, e.LineData(p).Groups(1))

                ' The third and fourth points both sit at X 0 with Y 0.00074. One has zero bounds
                ' and the other has non-zero bounds, so the data step rises vertically at the
                ' origin.
                AddDataPoint(0.0, 0.00074, 0.0, 0.0, 0, e.LineData(p).Groups(1))
                AddDataPoint(0.0, 0.00074, 0.0001, 0.00522, 0, e.LineData(p).Groups(1))
                AddDataPoint(2.61666666666667, 0.00197, 0.00028, 0.01398, 0, e.LineData(p).Groups(1))
                AddDataPoint(5.23333333333333, 0.00237, 0.00033, 0.01682, 0, e.LineData(p).Groups(1))
                AddDataPoint(7.85, 0.00243, 0.00035, 0.01678, 0, e.LineData(p).Groups(1))
                AddDataPoint(10.4666666666667, 0.00315, 0.0007, 0.01426, 0, e.LineData(p).Groups(1))
                AddDataPoint(13.0833333333333, 0.00338, 0.00082, 0.01393, 0, e.LineData(p).Groups(1))
                AddDataPoint(15.7, 0.00334, 0.00083, 0.01345, 0, e.LineData(p).Groups(1))
                AddDataPoint(18.3166666666667, 0.00318, 0.00079, 0.01271, 0, e.LineData(p).Groups(1))
                AddDataPoint(20.9333333333333, 0.00303, 0.00076, 0.01214, 0, e.LineData(p).Groups(1))
                AddDataPoint(23.55, 0.00303, 0.00076, 0.01214, 0, e.LineData(p).Groups(1))

                AddDataPoint(26.1666666666667, 0.00303, 0.00076, 0.01214, 0, e.LineData(p).Groups(1))
                AddDataPoint(28.7833333333333, 0.00303, 0.00076, 0.01214, 0, e.LineData(p).Groups(1))
                AddDataPoint(31.4, 0.00303, 0.00076, 0.01214, 0, e.LineData(p).Groups(1))
                AddDataPoint(34.0166666666667, 0.00156, 0.00022, 0.01109, 0, e.LineData(p).Groups(1))
                AddDataPoint(36.6333333333333, 0.00156, 0.00022, 0.01109, 0, e.LineData(p).Groups(1))
                AddDataPoint(39.25, 0.00335, 0.00083, 0.01343, 0, e.LineData(p).Groups(1))
                AddDataPoint(41.8666666666667, 0.00335, 0.00083, 0.01343, 0, e.LineData(p).Groups(1))
                AddDataPoint(44.4833333333333, 0.00179, 0.00025, 0.01268, 0, e.LineData(p).Groups(1))
                AddDataPoint(47.1, 0.00179, 0.00025, 0.01268, 0, e.LineData(p).Groups(1))


                AddDataPoint(49.7166666666667, 0.00579, 0.00186, 0.018, 0, e.LineData(p).Groups(1))
                AddDataPoint(52.3333333333333, 0.00579, 0.00186, 0.018, 0, e.LineData(p).Groups(1))
                AddDataPoint(54.95, 0.00579, 0.00186, 0.018, 0, e.LineData(p).Groups(1))
                AddDataPoint(57.5666666666667, 0.00579, 0.00186, 0.018, 0, e.LineData(p).Groups(1))
                AddDataPoint(60.1833333333333, 0.00579, 0.00186, 0.018, 0, e.LineData(p).Groups(1))
                AddDataPoint(62.8, 0.00579, 0.00186, 0.018, 0, e.LineData(p).Groups(1))
                AddDataPoint(65.4166666666667, 0.00579, 0.00186, 0.018, 0, e.LineData(p).Groups(1))
                AddDataPoint(68.0333333333333, 0.00579, 0.00186, 0.018, 0, e.LineData(p).Groups(1))
                AddDataPoint(70.65, 0.00579, 0.00186, 0.018, 0, e.LineData(p).Groups(1))
                AddDataPoint(73.2666666666667, 0.00579, 0.00186, 0.018, 0, e.LineData(p).Groups(1))

                AddDataPoint(75.8833333333333, 0.00829, 0.00309, 0.02227, 0, e.LineData(p).Groups(1))
                AddDataPoint(78.5, 0.01241, 0.00509, 0.03023, 0, e.LineData(p).Groups(1))
                AddDataPoint(81.1166666666666, 0.01241, 0.00509, 0.03023, 0, e.LineData(p).Groups(1))
                AddDataPoint(83.7333333333333, 0.01241, 0.00509, 0.03023, 0, e.LineData(p).Groups(1))
                AddDataPoint(86.35, 0.01241, 0.00509, 0.03023, 0, e.LineData(p).Groups(1))
                AddDataPoint(88.9666666666666, 0.01049, 0.0039, 0.02823, 0, e.LineData(p).Groups(1))
                AddDataPoint(91.5833333333333, 0.0084, 0.0027, 0.02618, 0, e.LineData(p).Groups(1))
                ' The X literals carry float drift (94.1999999999999). These are stored as typed,
                ' and any equality test on X elsewhere, such as the at-risk passes, compares them
                ' exactly.
                AddDataPoint(94.1999999999999, 0.0084, 0.0027, 0.02618, 0, e.LineData(p).Groups(1))

                AddDataPoint(96.8166666666666, 0.01257, 0.00463, 0.03415, 0, e.LineData(p).Groups(1))
                AddDataPoint(99.4333333333333, 0.01257, 0.00463, 0.03415, 0, e.LineData(p).Groups(1))
                AddDataPoint(102.05, 0.01257, 0.00463, 0.03415, 0, e.LineData(p).Groups(1))
                AddDataPoint(104.666666666667, 0.01882, 0.00741, 0.04781, 0, e.LineData(p).Groups(1))
                AddDataPoint(107.283333333333, 0.02987, 0.012, 0.07438, 0, e.LineData(p).Groups(1))
                AddDataPoint(109.9, 0.03444, 0.01303, 0.09103, 0, e.LineData(p).Groups(1))
                AddDataPoint(112.516666666667, 0.03932, 0.01367, 0.11311, 0, e.LineData(p).Groups(1))
                AddDataPoint(115.133333333333, 0.04422, 0.01355, 0.14436, 0, e.LineData(p).Groups(1))
                AddDataPoint(117.75, 0.05374, 0.01545, 0.18692, 0, e.LineData(p).Groups(1))
                AddDataPoint(120.366666666667, 0.06812, 0.01905, 0.24352, 0, e.LineData(p).Groups(1))
                AddDataPoint(122.983333333333, 0.08709, 0.02346, 0.32322, 0, e.LineData(p).Groups(1))
                AddDataPoint(125.6, 0.1125, 0.0287, 0.44102, 0, e.LineData(p).Groups(1))

                ' The second Axes series uses the 25/6 grid again. Its Y grows almost linearly, by
                ' about 0.00058 to 0.00059 per step, from 0.00055 to 0.02217.
                If e.MaxDataIndex > 1 Then

                    'PredKM2

                    e.LineData(2).NumGroups = ExGroup
                    ReDim e.LineData(2).Groups(e.LineData(2).NumGroups)

                    ReDim e.LineData(2).Groups(1).XYData(0)

                    AddDataPoint(0.0, 0.0, 0.0, 0.0, 0, e.LineData(2).Groups(1))
                    AddDataPoint(0.0, 0.0, 0.0, 0.0, 0, e.LineData(2).Groups(1))

                    AddDataPoint(4.16666666666667, 0.00055, 0.0003, 0.001, 0, e.LineData(2).Groups(1))
                    AddDataPoint(8.33333333333333, 0.00111, 0.00061, 0.00202, 0, e.LineData(2).Groups(1))
                    AddDataPoint(12.5, 0.00168, 0.00092, 0.00305, 0, e.LineData(2).Groups(1))
                    AddDataPoint(16.6666666666667, 0.00225, 0.00124, 0.00409, 0, e.LineData(2).Groups(1))
                    AddDataPoint(20.8333333333333, 0.00282, 0.00155, 0.00513, 0, e.LineData(2).Groups(1))
                    AddDataPoint(25.0, 0.0034, 0.00187, 0.00617, 0, e.LineData(2).Groups(1))
                    AddDataPoint(29.1666666666667, 0.00397, 0.00219, 0.00722, 0, e.LineData(2).Groups(1))
                    AddDataPoint(33.3333333333333, 0.00455, 0.0025, 0.00827, 0, e.LineData(2).Groups(1))
                    AddDataPoint(37.5, 0.00513, 0.00282, 0.00932, 0, e.LineData(2).Groups(1))
                    AddDataPoint(41.6666666666667, 0.00571, 0.00314, 0.01037, 0, e.LineData(2).Groups(1))
                    AddDataPoint(45.8333333333333, 0.00629, 0.00346, 0.01143, 0, e.LineData(2).Groups(1))
                    AddDataPoint(50.0, 0.00687, 0.00378, 0.01248, 0, e.LineData(2).Groups(1))
                    AddDataPoint(54.1666666666667, 0.00745, 0.0041, 0.01354, 0, e.LineData(2).Groups(1))
                    AddDataPoint(58.3333333333333, 0.00804, 0.00442, 0.0146, 0, e.LineData(2).Groups(1))
                    AddDataPoint(62.5, 0.00862, 0.00474, 0.01566, 0, e.LineData(2).Groups(1))
                    AddDataPoint(66.6666666666667, 0.0092, 0.00507, 0.01672, 0, e.LineData(2).Groups(1))
                    AddDataPoint(70.8333333333333, 0.00979, 0.00539, 0.01779, 0, e.LineData(2).Groups(1))
                    AddDataPoint(75.0, 0.01038, 0.00571, 0.01885, 0, e.LineData(2).Groups(1))
                    AddDataPoint(79.1666666666667, 0.01096, 0.00603, 0.01992, 0, e.LineData(2).Groups(1))
                    AddDataPoint(83.3333333333333, 0.01155, 0.00636, 0.02098, 0, e.LineData(2).Groups(1))
                    AddDataPoint(87.5, 0.01213, 0.00668, 0.02205, 0, e.LineData(2).Groups(1))
                    AddDataPoint(91.6666666666667, 0.01272, 0.007, 0.02311, 0, e.LineData(2).Groups(1))
                    AddDataPoint(95.8333333333334, 0.01331, 0.00733, 0.02418, 0, e.LineData(2).Groups(1))
                    AddDataPoint(100.0, 0.0139, 0.00765, 0.02525, 0, e.LineData(2).Groups(1))
                    AddDataPoint(104.166666666667, 0.01449, 0.00797, 0.02632, 0, e.LineData(2).Groups(1))
                    AddDataPoint(108.333333333333, 0.01508, 0.0083, 0.02739, 0, e.LineData(2).Groups(1))
                    AddDataPoint(112.5, 0.01567, 0.00862, 0.02846, 0, e.LineData(2).Groups(1))
                    AddDataPoint(116.666666666667, 0.01626, 0.00895, 0.02953, 0, e.LineData(2).Groups(1))
                    AddDataPoint(120.833333333333, 0.01685, 0.00927, 0.03061, 0, e.LineData(2).Groups(1))
                    AddDataPoint(125.0, 0.01744, 0.0096, 0.03168, 0, e.LineData(2).Groups(1))
                    AddDataPoint(129.166666666667, 0.01803, 0.00992, 0.03275, 0, e.LineData(2).Groups(1))
                    AddDataPoint(133.333333333333, 0.01862, 0.01025, 0.03383, 0, e.LineData(2).Groups(1))
                    AddDataPoint(137.5, 0.01921, 0.01057, 0.0349, 0, e.LineData(2).Groups(1))
                    AddDataPoint(141.666666666667, 0.0198, 0.0109, 0.03598, 0, e.LineData(2).Groups(1))
                    AddDataPoint(145.833333333333, 0.02039, 0.01122, 0.03705, 0, e.LineData(2).Groups(1))
                    AddDataPoint(150.0, 0.02098, 0.01155, 0.03813, 0, e.LineData(2).Groups(1))
                    AddDataPoint(154.166666666667, 0.02158, 0.01188, 0.0392, 0, e.LineData(2).Groups(1))
                    AddDataPoint(158.333333333333, 0.02217, 0.0122, 0.04028, 0, e.LineData(2).Groups(1))

                    ReDim Preserve e.LineData(2).Groups(1).XYData(e.LineData(2).Groups(1).NumDataPoints)
                End If

            ' Background uses the three-argument AddDataPoint form, which passes only X and Y. X
            ' values are multiples of 1/24 between 0 and 1, and Y values are multiples of 1/21
            ' that reach 1.0. Several points share X 0.0416666666666666 with rising Y.
            Case DataKind.Background


                'PredKM prob
                p = 1
                e.LineData(p).NumGroups = ExGroup
                ReDim e.LineData(p).Groups(e.LineData(p).NumGroups)
                ReDim e.LineData(p).Groups(1).XYData(0)

                ' The first point (0, 0) and the last point (1, 1) are the endpoints that the
                ' cloning loop leaves untouched in every later group.
                AddDataPoint(0.0, 0.0, e.LineData(p).Groups(1))
                AddDataPoint(0.0, 0.0476190476190476, e.LineData(p).Groups(1))

                AddDataPoint(0.0416666666666666, 0.0952380952380952, e.LineData(p).Groups(1))
                AddDataPoint(0.0416666666666666, 0.19047619047619, e.LineData(p).Groups(1))
                AddDataPoint(0.0416666666666666, 0.285714285714286, e.LineData(p).Groups(1))
                AddDataPoint(0.0416666666666666, 0.333333333333333, e.LineData(p).Groups(1))
                AddDataPoint(0.0833333333333334, 0.476190476190476, e.LineData(p).Groups(1))
                AddDataPoint(0.125, 0.571428571428571, e.LineData(p).Groups(1))
                AddDataPoint(0.25, 0.666666666666667, e.LineData(p).Groups(1))
                AddDataPoint(0.416666666666667, 0.857142857142857, e.LineData(p).Groups(1))
                AddDataPoint(0.5, 0.904761904761905, e.LineData(p).Groups(1))

                AddDataPoint(0.541666666666667, 0.904761904761905, e.LineData(p).Groups(1))
                AddDataPoint(0.625, 0.952380952380952, e.LineData(p).Groups(1))
                AddDataPoint(0.708333333333333, 1.0, e.LineData(p).Groups(1))
                AddDataPoint(0.791666666666667, 1.0, e.LineData(p).Groups(1))
                AddDataPoint(0.958333333333333, 1.0, e.LineData(p).Groups(1))
                AddDataPoint(1.0, 1.0, e.LineData(p).Groups(1))
                ReDim Preserve e.LineData(p).Groups(1).XYData(e.LineData(p).Groups(1).NumDataPoints)

                ' The second Background series climbs from (0, 0) to (1, 1) with Y mostly in steps
                ' of 0.05. Near the ends the steps narrow to 0.025, and X grows faster as Y rises.
                If e.MaxDataIndex > 1 Then

                    ' PredKM2

                    e.LineData(2).NumGroups = ExGroup
                    ReDim e.LineData(2).Groups(e.LineData(2).NumGroups)
                    ReDim e.LineData(2).Groups(1).XYData(0)


                    AddDataPoint(0.0, 0.0, e.LineData(2).Groups(1))
                    AddDataPoint(0.000771127130373972, 0.025, e.LineData(2).Groups(1))
                    AddDataPoint(0.00617195078155031, 0.1, e.LineData(2).Groups(1))
                    AddDataPoint(0.0118461670512174, 0.15, e.LineData(2).Groups(1))
                    AddDataPoint(0.019166423952679, 0.2, e.LineData(2).Groups(1))
                    AddDataPoint(0.0282224613078816, 0.25, e.LineData(2).Groups(1))
                    AddDataPoint(0.0391544901648315, 0.3, e.LineData(2).Groups(1))
                    AddDataPoint(0.0521490308701261, 0.35, e.LineData(2).Groups(1))
                    AddDataPoint(0.0674433770184735, 0.4, e.LineData(2).Groups(1))
                    AddDataPoint(0.0853360830781023, 0.45, e.LineData(2).Groups(1))
                    AddDataPoint(0.106204051984128, 0.5, e.LineData(2).Groups(1))
                    AddDataPoint(0.130528798714311, 0.55, e.LineData(2).Groups(1))
                    AddDataPoint(0.158937060173395, 0.6, e.LineData(2).Groups(1))
                    AddDataPoint(0.192265599280469, 0.65, e.LineData(2).Groups(1))
                    AddDataPoint(0.231669754035301, 0.7, e.LineData(2).Groups(1))
                    AddDataPoint(0.278817644549691, 0.75, e.LineData(2).Groups(1))
                    AddDataPoint(0.336270064881115, 0.8, e.LineData(2).Groups(1))
                    AddDataPoint(0.408323340364979, 0.85, e.LineData(2).Groups(1))
                    AddDataPoint(0.503277392996268, 0.9, e.LineData(2).Groups(1))

                    AddDataPoint(0.64208712246938, 0.95, e.LineData(2).Groups(1))
                    AddDataPoint(0.749421634507083, 0.975, e.LineData(2).Groups(1))
                    AddDataPoint(1.0, 1.0, e.LineData(2).Groups(1))
                    ReDim Preserve e.LineData(2).Groups(1).XYData(e.LineData(2).Groups(1).NumDataPoints)

                End If


            Case DataKind.Interior

                'PDF
                p = 1
                e.LineData(p).NumGroups = 1
                ReDim e.LineData(p).Groups(e.LineData(p).NumGroups)
                ReDim e.LineData(p).Groups(1).XYData(0)

                AddDataPoint(-3.0, -0.000370229412260039, e.LineData(p).Groups(1))
                AddDataPoint(-2.87755102040816, -0.000729347482760422, e.LineData(p).Groups(1))
                AddDataPoint(-2.75510204081633, -0.00139183428125096, e.LineData(p).Groups(1))
                AddDataPoint(-2.63265306122449, -0.00257251815093574, e.LineData(p).Groups(1))
                AddDataPoint(-2.51020408163265, -0.00460431913243548, e.LineData(p).Groups(1))
                AddDataPoint(-2.38775510204082, -0.00797837285945853, e.LineData(p).Groups(1))
                AddDataPoint(-2.26530612244898, -0.0133812350186708, e.LineData(p).Groups(1))
                AddDataPoint(-2.14285714285714, -0.0217162015317552, e.LineData(p).Groups(1))
                AddDataPoint(-2.02040816326531, -0.0340900544986086, e.LineData(p).Groups(1))
                AddDataPoint(-1.89795918367347, -0.0517428061627307, e.LineData(p).Groups(1))
                AddDataPoint(-1.77551020408163, -0.0758992357156303, e.LineData(p).Groups(1))
                AddDataPoint(-1.6530612244898, -0.107530305947997, e.LineData(p).Groups(1))
                AddDataPoint(-1.53061224489796, -0.147031852969997, e.LineData(p).Groups(1))
                AddDataPoint(-1.40816326530612, -0.193856404831148, e.LineData(p).Groups(1))
                AddDataPoint(-1.28571428571429, -0.246166585301193, e.LineData(p).Groups(1))
                AddDataPoint(-1.16326530612245, -0.300605891504819, e.LineData(p).Groups(1))
                AddDataPoint(-1.04081632653061, -0.352292567491146, e.LineData(p).Groups(1))
                AddDataPoint(-0.918367346938775, -0.395123702483813, e.LineData(p).Groups(1))
                AddDataPoint(-0.795918367346938, -0.422424435333993, e.LineData(p).Groups(1))
                AddDataPoint(-0.673469387755102, -0.427896577957027, e.LineData(p).Groups(1))
                AddDataPoint(-0.551020408163265, -0.406729504613401, e.LineData(p).Groups(1))
                AddDataPoint(-0.428571428571428, -0.3566603574387, e.LineData(p).Groups(1))
                AddDataPoint(-0.306122448979591, -0.278738545124016, e.LineData(p).Groups(1))
                AddDataPoint(-0.183673469387755, -0.177580426769046, e.LineData(p).Groups(1))
                AddDataPoint(-0.0612244897959178, -0.0609954231718555, e.LineData(p).Groups(1))
                ' Y crosses zero here, between X -0.0612 and 0.0612. There is no point at exactly
                ' X 0 because 50 evenly spaced points from -3 to 3 skip the centre.
                AddDataPoint(0.0612244897959189, 0.0609954231718566, e.LineData(p).Groups(1))

                AddDataPoint(0.183673469387756, 0.177580426769047, e.LineData(p).Groups(1))
                AddDataPoint(0.306122448979592, 0.278738545124017, e.LineData(p).Groups(1))
                AddDataPoint(0.428571428571429, 0.356660357438701, e.LineData(p).Groups(1))
                AddDataPoint(0.551020408163266, 0.406729504613401, e.LineData(p).Groups(1))
                AddDataPoint(0.673469387755103, 0.427896577957027, e.LineData(p).Groups(1))
                AddDataPoint(0.795918367346939, 0.422424435333993, e.LineData(p).Groups(1))
                AddDataPoint(0.918367346938776, 0.395123702483813, e.LineData(p).Groups(1))
                AddDataPoint(1.04081632653061, 0.352292567491146, e.LineData(p).Groups(1))
                AddDataPoint(1.16326530612245, 0.300605891504818, e.LineData(p).Groups(1))
                AddDataPoint(1.28571428571429, 0.246166585301192, e.LineData(p).Groups(1))
                AddDataPoint(1.40816326530612, 0.193856404831147, e.LineData(p).Groups(1))
                AddDataPoint(1.53061224489796, 0.147031852969996, e.LineData(p).Groups(1))
                AddDataPoint(1.6530612244898, 0.107530305947997, e.LineData(p).Groups(1))
                AddDataPoint(1.77551020408163, 0.0758992357156301, e.LineData(p).Groups(1))

                AddDataPoint(1.89795918367347, 0.0517428061627306, e.LineData(p).Groups(1))
                AddDataPoint(2.02040816326531, 0.0340900544986084, e.LineData(p).Groups(1))
                AddDataPoint(2.14285714285714, 0.0217162015317551, e.LineData(p).Groups(1))
                AddDataPoint(2.26530612244898, 0.0133812350186707, e.LineData(p).Groups(1))
                AddDataPoint(2.38775510204082, 0.00797837285945849, e.LineData(p).Groups(1))
                AddDataPoint(2.51020408163265, 0.00460431913243545, e.LineData(p).Groups(1))
                AddDataPoint(2.63265306122449, 0.00257251815093572, e.LineData(p).Groups(1))
                AddDataPoint(2.75510204081633, 0.00139183428125095, e.LineData(p).Groups(1))
                AddDataPoint(2.87755102040816, 0.000729347482760416, e.LineData(p).Groups(1))
                AddDataPoint(3.0, 0.000370229412260036, e.LineData(p).Groups(1))


                ReDim Preserve e.LineData(p).Groups(1).XYData(e.LineData(p).Groups(1).NumDataPoints)


                If e.MaxDataIndex > 1 Then

                    e.LineData(2).NumGroups = ExGroup
                    ReDim e.LineData(2).Groups(e.LineData(2).NumGroups)

                    ReDim e.LineData(2).Groups(1).XYData(0)
                End If

            ' Legend2 and FitLine share one dataset. datadiff is used here as a vertical offset: 0
            ' for Legend2 and 1 for FitLine. The first point is (1, 0.81) for Legend2 and (1,
            ' 1.81) for FitLine, and the 38 points sit at X 1 to 38.
            Case DataKind.Legend2, DataKind.FitLine

                p = 1
                datadiff = 0.0
                If d.DataType = DataKind.FitLine Then datadiff = 1.0

                e.LineData(p).NumGroups = 1
                ReDim e.LineData(p).Groups(e.LineData(p).NumGroups)
                ReDim e.LineData(p).Groups(1).XYData(0)

                ' The offset is added to each literal as the point is appended. A FitLine series
                ' is therefore the Legend2 series shifted up by exactly 1 on every point, before
                ' any rescaling.
                AddDataPoint(1.0, 0.81 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(2.0, 0.439588905242174 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(3.0, 0.0319269812419617 + datadiff, e.LineData(p).Groups(1))

                AddDataPoint(4.0, -0.266326752242108 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(5.0, -0.395920035779532 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(6.0, -0.335935347004307 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(7.0, -0.124786715975718 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(8.0, 0.166522474001559 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(9.0, 0.426074380300637 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(10.0, 0.558425952686972 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(11.0, 0.525614748872211 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(12.0, 0.344870557970757 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(13.0, 0.097503163295328 + datadiff, e.LineData(p).Groups(1))

                AddDataPoint(14.0, -0.123974099598114 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(15.0, -0.2561567371241 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(16.0, -0.283001446530533 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(17.0, -0.211754200351811 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(18.0, -0.0871928911483048 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(19.0, 0.0566205792476087 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(20.0, 0.173492288303568 + datadiff, e.LineData(p).Groups(1))

                AddDataPoint(21.0, 0.230318715224644 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(22.0, 0.216009598541378 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(23.0, 0.126930475462645 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(24.0, -0.00690661219251957 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(25.0, -0.143508790143131 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(26.0, -0.243137092524441 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(27.0, -0.26828407306236 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(28.0, -0.221328724016427 + datadiff, e.LineData(p).Groups(1))

                AddDataPoint(29.0, -0.149027978760906 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(30.0, -0.0673924918483204 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(31.0, 0.00890759115135316 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(32.0, 0.0669938772167034 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(33.0, 0.0770555294849476 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(34.0, 0.0375706181168613 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(35.0, -0.0481844351011054 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(36.0, -0.141013121195352 + datadiff, e.LineData(p).Groups(1))

                AddDataPoint(37.0, -0.204329883620298 + datadiff, e.LineData(p).Groups(1))
                AddDataPoint(38.0, -0.227475177901681 + datadiff, e.LineData(p).Groups(1))
                ReDim Preserve e.LineData(p).Groups(1).XYData(e.LineData(p).Groups(1).NumDataPoints)

                If e.MaxDataIndex > 1 Then

                    e.LineData(2).NumGroups = ExGroup
                    ReDim e.LineData(2).Groups(e.LineData(2).NumGroups)
                    ReDim e.LineData(2).Groups(1).XYData(0)

                End If

            ' Title holds 46 points at even X from 2 to 92, with Y values between 4.0 and 154.4.
            ' It is the only kind that sets a reference value.
            Case DataKind.Title

                p = 1
                e.LineData(p).NumGroups = 1
                ReDim e.LineData(p).Groups(e.LineData(p).NumGroups)
                ReDim e.LineData(p).Groups(1).XYData(0)

                AddDataPoint(2.0, 83.4, e.LineData(p).Groups(1))
                AddDataPoint(4.0, 47.8, e.LineData(p).Groups(1))
                AddDataPoint(6.0, 12.2, e.LineData(p).Groups(1))
                AddDataPoint(8.0, 10.2, e.LineData(p).Groups(1))
                AddDataPoint(10.0, 47.6, e.LineData(p).Groups(1))
                AddDataPoint(12.0, 62.9, e.LineData(p).Groups(1))
                AddDataPoint(14.0, 61.2, e.LineData(p).Groups(1))
                AddDataPoint(16.0, 36.4, e.LineData(p).Groups(1))
                AddDataPoint(18.0, 11.4, e.LineData(p).Groups(1))
                AddDataPoint(20.0, 69.8, e.LineData(p).Groups(1))
                AddDataPoint(22.0, 100.8, e.LineData(p).Groups(1))
                AddDataPoint(24.0, 66.5, e.LineData(p).Groups(1))
                AddDataPoint(26.0, 30.6, e.LineData(p).Groups(1))
                AddDataPoint(28.0, 19.8, e.LineData(p).Groups(1))
                AddDataPoint(30.0, 154.4, e.LineData(p).Groups(1))
                AddDataPoint(32.0, 84.8, e.LineData(p).Groups(1))
                AddDataPoint(34.0, 38.5, e.LineData(p).Groups(1))
                AddDataPoint(36.0, 10.2, e.LineData(p).Groups(1))
                AddDataPoint(38.0, 82.9, e.LineData(p).Groups(1))
                AddDataPoint(40.0, 130.9, e.LineData(p).Groups(1))
                AddDataPoint(42.0, 89.9, e.LineData(p).Groups(1))
                AddDataPoint(44.0, 60.0, e.LineData(p).Groups(1))
                AddDataPoint(46.0, 41.0, e.LineData(p).Groups(1))
                AddDataPoint(48.0, 16.0, e.LineData(p).Groups(1))
                AddDataPoint(50.0, 4.1, e.LineData(p).Groups(1))
                AddDataPoint(52.0, 14.5, e.LineData(p).Groups(1))
                AddDataPoint(54.0, 45.0, e.LineData(p).Groups(1))
                AddDataPoint(56.0, 47.5, e.LineData(p).Groups(1))
                AddDataPoint(58.0, 28.1, e.LineData(p).Groups(1))
                AddDataPoint(60.0, 8.1, e.LineData(p).Groups(1))
                AddDataPoint(62.0, 4.0, e.LineData(p).Groups(1))
                AddDataPoint(64.0, 5.0, e.LineData(p).Groups(1))
                AddDataPoint(66.0, 13.9, e.LineData(p).Groups(1))
                AddDataPoint(68.0, 45.8, e.LineData(p).Groups(1))
                AddDataPoint(70.0, 30.4, e.LineData(p).Groups(1))
                AddDataPoint(72.0, 15.7, e.LineData(p).Groups(1))
                AddDataPoint(74.0, 4.0, e.LineData(p).Groups(1))
                AddDataPoint(76.0, 8.5, e.LineData(p).Groups(1))
                AddDataPoint(78.0, 36.3, e.LineData(p).Groups(1))
                AddDataPoint(80.0, 62.5, e.LineData(p).Groups(1))
                AddDataPoint(82.0, 71.0, e.LineData(p).Groups(1))
                AddDataPoint(84.0, 27.5, e.LineData(p).Groups(1))
                AddDataPoint(86.0, 13.2, e.LineData(p).Groups(1))
                AddDataPoint(88.0, 121.5, e.LineData(p).Groups(1))
                AddDataPoint(90.0, 103.2, e.LineData(p).Groups(1))
                AddDataPoint(92.0, 63.2, e.LineData(p).Groups(1))
                ReDim Preserve e.LineData(p).Groups(1).XYData(e.LineData(p).Groups(1).NumDataPoints)
                ' RefValue is set after the points and kept on Groups(1). The rescale step maps it
                ' with the same Y formula as the points, as long as it differs from the -1.7e+308
                ' value used there to mean unset, so the reference line stays level with the data.
                e.LineData(p).Groups(1).RefValue = 40.0

                If e.MaxDataIndex > 1 Then

                    e.LineData(2).NumGroups = ExGroup
                    ReDim e.LineData(2).Groups(e.LineData(2).NumGroups)
                    ReDim e.LineData(2).Groups(1).XYData(0)

                End If

            Case DataKind.Labels

                p = 1
                e.LineData(p).NumGroups = 1
                ReDim e.LineData(p).Groups(e.LineData(p).NumGroups)
                ReDim e.LineData(p).Groups(1).XYData(0)

                AddDataPoint(1.0, 65.0, e.LineData(p).Groups(1))
                AddDataPoint(2.0, 65.0, e.LineData(p).Groups(1))

                AddDataPoint(3.0, 62.75, e.LineData(p).Groups(1))
                AddDataPoint(4.0, 63.0, e.LineData(p).Groups(1))
                AddDataPoint(5.0, 63.875, e.LineData(p).Groups(1))
                AddDataPoint(6.0, 65.25, e.LineData(p).Groups(1))
                AddDataPoint(7.0, 66.75, e.LineData(p).Groups(1))
                AddDataPoint(8.0, 66.25, e.LineData(p).Groups(1))
                AddDataPoint(9.0, 66.5, e.LineData(p).Groups(1))
                AddDataPoint(10.0, 67.0, e.LineData(p).Groups(1))
                AddDataPoint(11.0, 67.25, e.LineData(p).Groups(1))
                AddDataPoint(12.0, 67.125, e.LineData(p).Groups(1))
                AddDataPoint(13.0, 67.125, e.LineData(p).Groups(1))
                AddDataPoint(14.0, 66.25, e.LineData(p).Groups(1))
                AddDataPoint(15.0, 65.0, e.LineData(p).Groups(1))
                AddDataPoint(16.0, 62.375, e.LineData(p).Groups(1))
                AddDataPoint(17.0, 61.125, e.LineData(p).Groups(1))
                AddDataPoint(18.0, 60.875, e.LineData(p).Groups(1))
                AddDataPoint(19.0, 59.75, e.LineData(p).Groups(1))
                AddDataPoint(20.0, 60.875, e.LineData(p).Groups(1))
                ' In each of these rows the Y value lies between the third and fourth arguments.
                ' Here 62.2035 sits between 58.8642 and 65.5428, and the gap stays at about 10
                ' units wide on later rows.
                AddDataPoint(21.0, 62.2034946916612, 58.8641990726597, 65.5427903106627, -1, e.LineData(p).Groups(1))
                AddDataPoint(22.0, 63.4056134835476, 59.1249665232526, 67.6862604438427, -1, e.LineData(p).Groups(1))
                AddDataPoint(23.0, 64.3100981989381, 59.5169469112102, 69.1032494866661, -1, e.LineData(p).Groups(1))
                AddDataPoint(24.0, 64.8710867395786, 59.8638827076482, 69.8782907715089, -1, e.LineData(p).Groups(1))
                AddDataPoint(25.0, 65.1252412101647, 60.0604343748645, 70.1900480454649, -1, e.LineData(p).Groups(1))
                AddDataPoint(26.0, 65.1511313018447, 60.0817608634997, 70.2205017401897, -1, e.LineData(p).Groups(1))
                AddDataPoint(27.0, 65.0374848363973, 59.9659690019709, 70.1090006708237, -1, e.LineData(p).Groups(1))
                AddDataPoint(28.0, 64.8625629317516, 59.7800521485817, 69.9450737149215, -1, e.LineData(p).Groups(1))
                AddDataPoint(29.0, 64.6839281946479, 59.5870600638125, 69.7807963254834, -1, e.LineData(p).Groups(1))
                AddDataPoint(30.0, 64.5362457981208, 59.4280637809782, 69.6444278152634, -1, e.LineData(p).Groups(1))
                AddDataPoint(31.0, 64.4342339520289, 59.3198565175247, 69.5486113865332, -1, e.LineData(p).Groups(1))
                AddDataPoint(32.0, 64.3781063703853, 59.2614424597512, 69.4947702810194, -1, e.LineData(p).Groups(1))
                AddDataPoint(33.0, 64.3594758445248, 59.2423823433924, 69.4765693456571, -1, e.LineData(p).Groups(1))
                AddDataPoint(34.0, 64.3664346364562, 59.2493403351726, 69.4835289377398, -1, e.LineData(p).Groups(1))
                AddDataPoint(35.0, 64.3872063760845, 59.2699915804623, 69.5044211717066, -1, e.LineData(p).Groups(1))
                AddDataPoint(36.0, 64.4122772174612, 59.2948081094115, 69.5297463255109, -1, e.LineData(p).Groups(1))
                AddDataPoint(37.0, 64.435233964443, 59.3175113554153, 69.5529565734707, -1, e.LineData(p).Groups(1))
                AddDataPoint(38.0, 64.4526834802008, 59.3347931028353, 69.5705738575662, -1, e.LineData(p).Groups(1))
                AddDataPoint(39.0, 64.4636447777917, 59.3456770155625, 69.581612540021, -1, e.LineData(p).Groups(1))
                AddDataPoint(40.0, 64.468742652377, 59.3507526883116, 69.5867326164424, -1, e.LineData(p).Groups(1))
                AddDataPoint(41.0, 64.4694337867564, 59.3514417877742, 69.5874257857386, -1, e.LineData(p).Groups(1))
                AddDataPoint(42.0, 64.4673956124167, 59.3494030091507, 69.5853882156827, -1, e.LineData(p).Groups(1))
                AddDataPoint(43.0, 64.4641246274734, 59.346128284029, 69.5821209709177, -1, e.LineData(p).Groups(1))
                AddDataPoint(44.0, 64.460732874394, 59.3427314332493, 69.5787343155387, -1, e.LineData(p).Groups(1))
                ReDim Preserve e.LineData(p).Groups(1).XYData(e.LineData(p).Groups(1).NumDataPoints)

                If e.MaxDataIndex > 1 Then

                    e.LineData(2).NumGroups = 1
                    ReDim e.LineData(2).Groups(e.LineData(2).NumGroups)
                    ReDim e.LineData(2).Groups(1).XYData(0)


                    AddDataPoint(1.0, 65.0, e.LineData(2).Groups(1))
                    AddDataPoint(2.0, 65.0, e.LineData(2).Groups(1))

                    AddDataPoint(3.0, 62.75, e.LineData(2).Groups(1))
                    AddDataPoint(4.0, 63.0, e.LineData(2).Groups(1))
                    AddDataPoint(5.0, 63.875, e.LineData(2).Groups(1))
                    AddDataPoint(6.0, 65.25, e.LineData(2).Groups(1))
                    AddDataPoint(7.0, 66.75, e.LineData(2).Groups(1))
                    AddDataPoint(8.0, 66.25, e.LineData(2).Groups(1))
                    AddDataPoint(9.0, 66.5, e.LineData(2).Groups(1))
                    AddDataPoint(10.0, 67.0, e.LineData(2).Groups(1))
                    AddDataPoint(11.0, 67.25, e.LineData(2).Groups(1))
                    AddDataPoint(12.0, 67.125, e.LineData(2).Groups(1))
                    AddDataPoint(13.0, 67.125, e.LineData(2).Groups(1))
                    AddDataPoint(14.0, 66.25, e.LineData(2).Groups(1))
                    AddDataPoint(15.0, 65.0, e.LineData(2).Groups(1))
                    AddDataPoint(16.0, 62.375, e.LineData(2).Groups(1))
                    AddDataPoint(17.0, 61.125, e.LineData(2).Groups(1))
                    AddDataPoint(18.0, 60.875, e.LineData(2).Groups(1))
                    AddDataPoint(19.0, 59.75, e.LineData(2).Groups(1))
                    AddDataPoint(20.0, 60.875, e.LineData(2).Groups(1))

                    ReDim Preserve e.LineData(2).Groups(1).XYData(e.LineData(2).Groups(1).NumDataPoints)

                End If

            ' Ticks holds 40 points from X 0 to 0.5 in steps of 1/78 (0.0128205). Y starts at
            ' 34.72 and mostly falls, so the series spans a wide Y range that the rescale step
            ' compresses.
            Case DataKind.Ticks

                p = 1
                e.LineData(p).NumGroups = 1
                ReDim e.LineData(p).Groups(e.LineData(p).NumGroups)
                ReDim e.LineData(p).Groups(1).XYData(0)

                AddDataPoint(0.0, 34.7222221451998, e.LineData(p).Groups(1))
                AddDataPoint(0.0128205128205128, 26.028287977782, e.LineData(p).Groups(1))
                AddDataPoint(0.0256410256410256, 15.6504152614048, e.LineData(p).Groups(1))
                AddDataPoint(0.0384615384615385, 10.714533477095, e.LineData(p).Groups(1))
                AddDataPoint(0.0512820512820513, 9.21450481126114, e.LineData(p).Groups(1))
                AddDataPoint(0.0641025641025641, 9.98157506062574, e.LineData(p).Groups(1))
                AddDataPoint(0.0769230769230769, 11.6480632284777, e.LineData(p).Groups(1))
                AddDataPoint(0.0897435897435897, 9.50735317115825, e.LineData(p).Groups(1))
                AddDataPoint(0.102564102564103, 5.43870949909198, e.LineData(p).Groups(1))
                AddDataPoint(0.115384615384615, 3.37763389160682, e.LineData(p).Groups(1))
                AddDataPoint(0.128205128205128, 2.69171236359231, e.LineData(p).Groups(1))
                AddDataPoint(0.141025641025641, 2.7991060210038, e.LineData(p).Groups(1))
                AddDataPoint(0.153846153846154, 3.54206879181792, e.LineData(p).Groups(1))
                AddDataPoint(0.166666666666667, 3.9556961949038, e.LineData(p).Groups(1))
                AddDataPoint(0.179487179487179, 2.76536774184607, e.LineData(p).Groups(1))
                AddDataPoint(0.192307692307692, 1.70325425792805, e.LineData(p).Groups(1))
                AddDataPoint(0.205128205128205, 1.27232757046372, e.LineData(p).Groups(1))
                AddDataPoint(0.217948717948718, 1.23408719692414, e.LineData(p).Groups(1))
                AddDataPoint(0.230769230769231, 1.5262573195238, e.LineData(p).Groups(1))
                AddDataPoint(0.243589743589744, 2.03415946803665, e.LineData(p).Groups(1))
                AddDataPoint(0.256410256410256, 1.88585070836746, e.LineData(p).Groups(1))
                AddDataPoint(0.269230769230769, 1.21571290272507, e.LineData(p).Groups(1))
                AddDataPoint(0.282051282051282, 0.843599307050055, e.LineData(p).Groups(1))
                AddDataPoint(0.294871794871795, 0.744978727162595, e.LineData(p).Groups(1))
                AddDataPoint(0.307692307692308, 0.85190985939345, e.LineData(p).Groups(1))
                AddDataPoint(0.32051282051282, 1.17727687843715, e.LineData(p).Groups(1))
                AddDataPoint(0.333333333333333, 1.42694063734522, e.LineData(p).Groups(1))
                AddDataPoint(0.346153846153846, 1.0767594611893, e.LineData(p).Groups(1))
                AddDataPoint(0.358974358974359, 0.712409231204898, e.LineData(p).Groups(1))
                AddDataPoint(0.371794871794872, 0.569226281520679, e.LineData(p).Groups(1))
                AddDataPoint(0.384615384615385, 0.588357407066844, e.LineData(p).Groups(1))
                AddDataPoint(0.397435897435897, 0.772861437691186, e.LineData(p).Groups(1))
                AddDataPoint(0.41025641025641, 1.09088552913136, e.LineData(p).Groups(1))
                AddDataPoint(0.423076923076923, 1.06835663204904, e.LineData(p).Groups(1))
                AddDataPoint(0.435897435897436, 0.725912998933254, e.LineData(p).Groups(1))
                AddDataPoint(0.448717948717949, 0.529888954021255, e.LineData(p).Groups(1))
                AddDataPoint(0.461538461538462, 0.491412528943745, e.LineData(p).Groups(1))
                AddDataPoint(0.474358974358974, 0.589258369107626, e.LineData(p).Groups(1))
                AddDataPoint(0.487179487179487, 0.852795785816051, e.LineData(p).Groups(1))
                AddDataPoint(0.5, 1.0813148777481, e.LineData(p).Groups(1))
                ReDim Preserve e.LineData(p).Groups(1).XYData(e.LineData(p).Groups(1).NumDataPoints)

                If e.MaxDataIndex > 1 Then

                    e.LineData(2).NumGroups = ExGroup
                    ReDim e.LineData(2).Groups(e.LineData(2).NumGroups)
                    ReDim e.LineData(2).Groups(1).XYData(0)

                End If

            Case DataKind.DoubleLine

                p = 1
                e.LineData(p).NumGroups = 1
                ReDim e.LineData(p).Groups(e.LineData(p).NumGroups)
                ReDim e.LineData(p).Groups(1).XYData(0)

                AddDataPoint(1.0, 130.0, e.LineData(p).Groups(1))
                AddDataPoint(2.0, 113.3, e.LineData(p).Groups(1))
                AddDataPoint(3.0, 132.1, e.LineData(p).Groups(1))
                AddDataPoint(4.0, 135.1, e.LineData(p).Groups(1))
                AddDataPoint(5.0, 106.7, e.LineData(p).Groups(1))
                AddDataPoint(6.0, 81.5, e.LineData(p).Groups(1))
                AddDataPoint(7.0, 71.7, e.LineData(p).Groups(1))
                AddDataPoint(8.0, 69.2, e.LineData(p).Groups(1))
                AddDataPoint(9.0, 66.9, e.LineData(p).Groups(1))
                AddDataPoint(10.0, 69.8, e.LineData(p).Groups(1))
                AddDataPoint(11.0, 60.8, e.LineData(p).Groups(1))
                AddDataPoint(12.0, 67.9, e.LineData(p).Groups(1))
                AddDataPoint(13.0, 72.7, e.LineData(p).Groups(1))
                AddDataPoint(14.0, 75.7, e.LineData(p).Groups(1))
                AddDataPoint(15.0, 82.2, e.LineData(p).Groups(1))
                AddDataPoint(16.0, 140.5, e.LineData(p).Groups(1))
                AddDataPoint(17.0, 154.0, e.LineData(p).Groups(1))
                AddDataPoint(18.0, 142.8, e.LineData(p).Groups(1))
                AddDataPoint(19.0, 122.6, e.LineData(p).Groups(1))
                AddDataPoint(20.0, 149.1, e.LineData(p).Groups(1))
                AddDataPoint(21.0, 137.1, e.LineData(p).Groups(1))
                AddDataPoint(22.0, 139.2, e.LineData(p).Groups(1))
                AddDataPoint(23.0, 141.3, e.LineData(p).Groups(1))
                AddDataPoint(24.0, 143.4, e.LineData(p).Groups(1))
                AddDataPoint(25.0, 145.5, e.LineData(p).Groups(1))
                AddDataPoint(26.0, 147.6, e.LineData(p).Groups(1))
                AddDataPoint(27.0, 149.7, e.LineData(p).Groups(1))
                AddDataPoint(28.0, 151.8, e.LineData(p).Groups(1))
                AddDataPoint(29.0, 153.9, e.LineData(p).Groups(1))

                ReDim Preserve e.LineData(p).Groups(1).XYData(e.LineData(p).Groups(1).NumDataPoints)

                If e.MaxDataIndex > 1 Then

                    e.LineData(2).NumGroups = 1
                    ReDim e.LineData(2).Groups(e.LineData(2).NumGroups)

                    ReDim e.LineData(2).Groups(1).XYData(0)


                    AddDataPoint(1.0, 112.4, e.LineData(2).Groups(1))
                    AddDataPoint(2.0, 166.9, e.LineData(2).Groups(1))
                    AddDataPoint(3.0, 146.1, e.LineData(2).Groups(1))
                    AddDataPoint(4.0, 80.1, e.LineData(2).Groups(1))
                    AddDataPoint(5.0, 64.4, e.LineData(2).Groups(1))
                    AddDataPoint(6.0, 76.6, e.LineData(2).Groups(1))
                    AddDataPoint(7.0, 83.3, e.LineData(2).Groups(1))
                    AddDataPoint(8.0, 79.8, e.LineData(2).Groups(1))
                    AddDataPoint(9.0, 87.7, e.LineData(2).Groups(1))
                    AddDataPoint(10.0, 62.7, e.LineData(2).Groups(1))
                    AddDataPoint(11.0, 89.2, e.LineData(2).Groups(1))
                    AddDataPoint(12.0, 88.3, e.LineData(2).Groups(1))
                    AddDataPoint(13.0, 87.1, e.LineData(2).Groups(1))
                    AddDataPoint(14.0, 96.0, e.LineData(2).Groups(1))
                    AddDataPoint(15.0, 211.9, e.LineData(2).Groups(1))
                    AddDataPoint(16.0, 160.1, e.LineData(2).Groups(1))
                    AddDataPoint(17.0, 118.3, e.LineData(2).Groups(1))
                    AddDataPoint(18.0, 91.7, e.LineData(2).Groups(1))
                    AddDataPoint(19.0, 177.3, e.LineData(2).Groups(1))
                    AddDataPoint(20.0, 115.0, e.LineData(2).Groups(1))

                    ReDim Preserve e.LineData(2).Groups(1).XYData(e.LineData(2).Groups(1).NumDataPoints)


                End If


            ' MainFill holds 21 points at X 0 to 1 in steps of 0.05. Y is symmetric about X 0.5:
            ' 0.03 at both ends, 0.55 at 0.45 and 0.55, and 0.51 in the middle. Its extra groups
            ' are derived later by adding 0.04 to every Y.
            Case DataKind.MainFill

                p = 1
                e.LineData(p).NumGroups = ExGroup
                ReDim e.LineData(p).Groups(e.LineData(p).NumGroups)
                ReDim e.LineData(p).Groups(1).XYData(0)

                AddDataPoint(0.0, 0.03, e.LineData(p).Groups(1))
                AddDataPoint(0.05, 0.29, e.LineData(p).Groups(1))
                AddDataPoint(0.1, 0.29, e.LineData(p).Groups(1))
                AddDataPoint(0.15, 0.33, e.LineData(p).Groups(1))
                AddDataPoint(0.2, 0.37, e.LineData(p).Groups(1))
                AddDataPoint(0.25, 0.37, e.LineData(p).Groups(1))
                AddDataPoint(0.3, 0.44, e.LineData(p).Groups(1))
                AddDataPoint(0.35, 0.44, e.LineData(p).Groups(1))
                AddDataPoint(0.4, 0.48, e.LineData(p).Groups(1))
                AddDataPoint(0.45, 0.55, e.LineData(p).Groups(1))
                AddDataPoint(0.5, 0.51, e.LineData(p).Groups(1))

                AddDataPoint(0.55, 0.55, e.LineData(p).Groups(1))
                AddDataPoint(0.6, 0.48, e.LineData(p).Groups(1))
                AddDataPoint(0.65, 0.44, e.LineData(p).Groups(1))
                AddDataPoint(0.7, 0.44, e.LineData(p).Groups(1))
                AddDataPoint(0.75, 0.37, e.LineData(p).Groups(1))
                AddDataPoint(0.8, 0.37, e.LineData(p).Groups(1))
                AddDataPoint(0.85, 0.33, e.LineData(p).Groups(1))
                AddDataPoint(0.9, 0.29, e.LineData(p).Groups(1))
                AddDataPoint(0.95, 0.29, e.LineData(p).Groups(1))
                AddDataPoint(1.0, 0.03, e.LineData(p).Groups(1))
                ReDim Preserve e.LineData(p).Groups(1).XYData(e.LineData(p).Groups(1).NumDataPoints)

                If e.MaxDataIndex > 1 Then

                    e.LineData(2).NumGroups = ExGroup
                    ReDim e.LineData(2).Groups(e.LineData(2).NumGroups)
                    ReDim e.LineData(2).Groups(1).XYData(0)

                End If

        End Select

        Dim NumRepeats As Integer

        ' The at-risk fields are computed only on Groups(1) of each line, and before the cloning
        ' loop, which builds the other groups from Groups(1) or earlier groups afterwards.
        If d.HasAtRiskTable Then
            For p = 1 To e.MaxDataIndex

                ' The first pass counts events into row. A point counts if its X is above 0 and
                ' either its X differs from the last counted X or its Censor differs from the last
                ' Censor seen. For example, (12.5, 0), (12.5, 0), (24.4, 0), (36, 1) gives row =
                ' 3.
                row = 0

                datadiff = 0.0
                For k = 1 To e.LineData(p).Groups(1).NumDataPoints
                    ' Points at X 0 and below are skipped entirely, so starting points at the
                    ' origin never add to the count and do not update datadiff or prevCensor.
                    If e.LineData(p).Groups(1).XYData(k).X > 0.0 Then
                        ' Because datadiff is reset to 0.0 before the loop, the first point with
                        ' positive X always counts. A pair at the same X with equal Censor counts
                        ' once, while the same X with a changed Censor, such as the closing point
                        ' at 152.7, counts again.
                        If (e.LineData(p).Groups(1).XYData(k).X <> datadiff) Or (e.LineData(p).Groups(1).XYData(k).Censor <> prevCensor) Then
                            row += 1
                        End If
                        datadiff = e.LineData(p).Groups(1).XYData(k).X
                        prevCensor = e.LineData(p).Groups(1).XYData(k).Censor
                    End If
                Next

                ' The second pass walks every point, including those at X 0. incrow counts
                ' censored points so far and NumRepeats counts distinct X values among uncensored
                ' points so far.
                incrow = 0 : NumRepeats = 0
                datadiff = 0.0
                For k = 1 To e.LineData(p).Groups(1).NumDataPoints

                    ' AtRisk is set before the counters update, so each point sees only the points
                    ' before it. With row = 3 and points (0, 0), (12.5, 0), (12.5, 0), (24.4, 0),
                    ' (36, 1), AtRisk comes out as 3, 3, 2, 2, 1.
                    e.LineData(p).Groups(1).XYData(k).AtRisk = row - incrow - NumRepeats

                    'Handle repeated X values
                    If (e.LineData(p).Groups(1).XYData(k).Censor = 0) Then
                        ' Only Censor 0 points add to NumRepeats, and a repeated X adds only once,
                        ' so both points of a riser count as one event. A first point at X 0 adds
                        ' nothing because datadiff starts at 0.0. Points whose Censor is neither 0
                        ' nor 1, such as -1, change neither counter.
                        If (e.LineData(p).Groups(1).XYData(k).X <> datadiff) Then
                            NumRepeats += 1
                            datadiff = e.LineData(p).Groups(1).XYData(k).X
                        End If
                    End If
                    ' Censored points increase incrow but never update datadiff. An uncensored
                    ' point after a censored one at the same X as the last uncensored X is
                    ' therefore still treated as a repeat.
                    If (e.LineData(p).Groups(1).XYData(k).Censor = 1) Then incrow += 1

                    ' NumCensored and NumFailed are running totals that include the current point,
                    ' while AtRisk was taken before it. For the censored point at 36 in the
                    ' example, AtRisk is 1, NumCensored is 1 and NumFailed is 2.
                    e.LineData(p).Groups(1).XYData(k).NumCensored = incrow
                    e.LineData(p).Groups(1).XYData(k).NumFailed = NumRepeats
                Next

            Next
        End If

        ' For each line, groups 2 to NumGroups are derived first and then every group is labelled.
        ' Lines whose NumGroups is 1 skip the derivation entirely.
        For p = 1 To e.MaxDataIndex

            For group = 2 To e.LineData(p).NumGroups
                Select Case d.DataType
                    ' The step and smooth kinds copy Groups(1) into each later group and shift its
                    ' X values, so groups sit side by side along the X axis instead of on top of
                    ' each other.
                    Case DataKind.Empty, DataKind.Frame, DataKind.Axes, DataKind.Grid, DataKind.ConfidenceBand
                        ' Each copy comes from Groups(1), not from the previous group, so the
                        ' shift below is applied once per copy with no build-up from earlier
                        ' groups.
                        e.LineData(p).Groups(group) = DirectCast(e.LineData(p).Groups(1).Clone, LegendStructures.LinePlotDataType)
                        For row = 2 To e.LineData(p).Groups(group).NumDataPoints
                            ' Row 1 is excluded, so every group keeps the first point's X. In
                            ' Empty, group 3 keeps X 0 while X 12.5 becomes 212.5. In
                            ' ConfidenceBand the unshifted row 1 is X 12.5, so group 3 starts at
                            ' 12.5 and jumps to 212.5 at row 2.
                            e.LineData(p).Groups(group).XYData(row).X += 100 * (group - 1)
                            ' Each shifted X is passed to AdjustLimit together with the group's
                            ' XMinMax fields, which the rescale step reads later. Row 1 is never
                            ' passed here.
                            SpecialFunctions.AdjustLimit(e.LineData(p).Groups(group).XYData(row).X, e.LineData(p).Groups(group).XMinMax.Min, e.LineData(p).Groups(group).XMinMax.Max)
                        Next

                    Case DataKind.Background
                        ' Background and MainFill copy the previous group, so the changes build
                        ' up. Group 3 starts from group 2's already adjusted values, which means
                        ' group 3 has two rounds of +0.07 applied, each followed by the
                        ' CountCombinations call.
                        e.LineData(p).Groups(group) = DirectCast(e.LineData(p).Groups(group - 1).Clone, LegendStructures.LinePlotDataType)
                        ' The first and last rows are excluded, so the (0, 0) and (1, 1) endpoints
                        ' are shared by every Background group while interior points move up.
                        For row = 2 To e.LineData(p).Groups(group).NumDataPoints - 1

                            e.LineData(p).Groups(group).XYData(row).Y += 0.07

                            ' The raised Y is replaced by the result of CountCombinations with 1.0
                            ' before it is passed to AdjustLimit with the group's YMinMax fields.
                            e.LineData(p).Groups(group).XYData(row).Y = SpecialFunctions.CountCombinations(e.LineData(p).Groups(group).XYData(row).Y, 1.0)
                            SpecialFunctions.AdjustLimit(e.LineData(p).Groups(group).XYData(row).Y, e.LineData(p).Groups(group).YMinMax.Min, e.LineData(p).Groups(group).YMinMax.Max)

                        Next

                    Case DataKind.MainFill
                        e.LineData(p).Groups(group) = DirectCast(e.LineData(p).Groups(group - 1).Clone, LegendStructures.LinePlotDataType)
                        ' MainFill shifts every row, including both endpoints, by 0.04 per group.
                        ' For example, group 2's first Y goes from 0.03 to 0.07 before the
                        ' CountCombinations call.
                        For row = 1 To e.LineData(p).Groups(group).NumDataPoints

                            e.LineData(p).Groups(group).XYData(row).Y += 0.04
                            e.LineData(p).Groups(group).XYData(row).Y = SpecialFunctions.CountCombinations(e.LineData(p).Groups(group).XYData(row).Y, 1.0)
                            SpecialFunctions.AdjustLimit(e.LineData(p).Groups(group).XYData(row).Y, e.LineData(p).Groups(group).YMinMax.Min, e.LineData(p).Groups(group).YMinMax.Max)

                        Next

                End Select
            Next

            For group = 1 To e.LineData(p).NumGroups
                ' Every group, including group 1, gets the string-table text plus its own index,
                ' which & turns into text. A line whose NumGroups is 1 labels only group 1, even
                ' when ExGroup is larger.
                e.LineData(p).Groups(group).Label = StringTable.ReadString(62041) & group
            Next

        Next


        'Rescale
        If (d.Ex.Custom = 1 And d.RescaleExData) Then

            ' This step runs only when d.Ex.Custom is 1 and RescaleExData is set. It maps each
            ' coordinate linearly from the data's range to a target range built from d.Ex, with
            ' any user bounds in d.DataBounds taking priority.
            Dim xvalmin, xvalmax As Double
            Dim Nextyvalmax, Nextyvalmin As Double


            ' The accumulators start at ±1.7e+308, the same value that marks unset bounds and
            ' missing coordinates in the checks below.
            xvalmin = 1.7e+308
            xvalmax = -1.7e+308
            Nextyvalmin = 1.7e+308
            Nextyvalmax = -1.7e+308

            ' Each group of each line adds its XMinMax and YMinMax to the running values. Minimums
            ' are folded in with CountCombinations and maximums with Add.
            For p = 1 To e.MaxDataIndex
                For group = 1 To e.LineData(p).NumGroups
                    'x values
                    xvalmin = SpecialFunctions.CountCombinations(xvalmin, e.LineData(p).Groups(group).XMinMax.Min)
                    xvalmax = SpecialFunctions.Add(xvalmax, e.LineData(p).Groups(group).XMinMax.Max)
                    'y values
                    Nextyvalmin = SpecialFunctions.CountCombinations(Nextyvalmin, e.LineData(p).Groups(group).YMinMax.Min)
                    Nextyvalmax = SpecialFunctions.Add(Nextyvalmax, e.LineData(p).Groups(group).YMinMax.Max)
                Next
            Next

            ' ComputeNiceRange receives the same variables for input and output, so the gathered
            ' data range is replaced in place by its adjusted form before the scale factors are
            ' computed.
            CurveFitting.ComputeNiceRange(xvalmin, xvalmax, xvalmin, xvalmax)
            CurveFitting.ComputeNiceRange(Nextyvalmin, Nextyvalmax, Nextyvalmin, Nextyvalmax)

            Dim objyvmin, objyvmax, objxvmin, objxvmax As Double

            ' The target range starts from the axis limits in d.Ex, adjusted by AdjustAxisRange
            ' with argument 3 before any user bounds are applied.
            objxvmin = d.Ex.XMin
            objxvmax = d.Ex.XMax

            objyvmin = d.Ex.YMin
            objyvmax = d.Ex.YMax

            CurveFitting.AdjustAxisRange(objxvmin, objxvmax, 3)
            CurveFitting.AdjustAxisRange(objyvmin, objyvmax, 3)
            ' Overwrite if data bounds are set by the user
            If d.DataBounds.XMin <> -1.7e+308 Then
                objxvmin = SpecialFunctions.Add(d.DataBounds.XMin, objxvmin)
                xvalmin = d.DataBounds.XMin
            End If
            If d.DataBounds.XMax <> -1.7e+308 Then
                objxvmax = SpecialFunctions.CountCombinations(d.DataBounds.XMax, objxvmax)
                xvalmax = d.DataBounds.XMax
            End If
            If d.DataBounds.YMin <> -1.7e+308 Then
                objyvmin = SpecialFunctions.Add(d.DataBounds.YMin, objyvmin)
                Nextyvalmin = d.DataBounds.YMin
            End If
            ' NextYMin and NextYMax copy the bounds even when they are unset. The sentinel checks
            ' in the point loop then decide whether Upper and Lower are combined with them.
            Dim NextYMin As Double = d.DataBounds.YMin
            If d.DataBounds.YMax <> -1.7e+308 Then
                objyvmax = SpecialFunctions.CountCombinations(d.DataBounds.YMax, objyvmax)
                Nextyvalmax = d.DataBounds.YMax
            End If
            Dim NextYMax As Double = d.DataBounds.YMax
            ' After the user bounds are merged in, the target range gets a second AdjustAxisRange
            ' pass, this time with argument 1.
            CurveFitting.AdjustAxisRange(objxvmin, objxvmax, 1)
            CurveFitting.AdjustAxisRange(objyvmin, objyvmax, 1)

            Dim Xmul, Ymul As Double

            ' Each factor is the target span divided by the data span. With data X from 0 to 200
            ' and target X from 0 to 100, Xmul is 0.5, so a point at X 150 maps to (150 - 0) * 0.5
            ' + 0 = 75. If the data span is zero, Double division gives infinity or NaN rather
            ' than raising an error.
            Xmul = (objxvmax - objxvmin) / (xvalmax - xvalmin)
            Ymul = (objyvmax - objyvmin) / (Nextyvalmax - Nextyvalmin)


            ' When both factors are exactly 1 and both data ranges already start at the target
            ' minimums, the points are left as they are.
            If Xmul <> 1 Or Ymul <> 1 Or xvalmin <> objxvmin Or Nextyvalmin <> objyvmin Then

                For p = 1 To e.MaxDataIndex
                    For group = 1 To e.LineData(p).NumGroups

                        ' The bounds of each group are reset to the ±1.7e+308 starting values so
                        ' that the AdjustLimit calls at the end of the point loop can rebuild them
                        ' from the mapped coordinates.
                        e.LineData(p).Groups(group).XMinMax.Min = 1.7e+308 : e.LineData(p).Groups(group).XMinMax.Max = -1.7e+308
                        e.LineData(p).Groups(group).YMinMax.Min = 1.7e+308 : e.LineData(p).Groups(group).YMinMax.Max = -1.7e+308
                        e.LineData(p).Groups(group).CLMinMax.Min = 1.7e+308 : e.LineData(p).Groups(group).CLMinMax.Max = -1.7e+308

                        If e.LineData(p).Groups(group).RefValue <> -1.7e+308 Then
                            ' RefValue uses the same Y mapping as the points. For example, with
                            ' Nextyvalmin 0, Ymul 0.5 and objyvmin 10, the Title reference value
                            ' of 40 becomes (40 - 0) * 0.5 + 10 = 30.
                            e.LineData(p).Groups(group).RefValue = (e.LineData(p).Groups(group).RefValue - Nextyvalmin) * Ymul + objyvmin
                        End If

                        For row = 1 To e.LineData(p).Groups(group).NumDataPoints
                            ' A coordinate equal to -1.7e+308 is left unmapped. Each of X, Y,
                            ' Upper and Lower is checked separately, so one missing field does not
                            ' stop the others from moving.
                            If (e.LineData(p).Groups(group).XYData(row).X <> -1.7e+308) Then
                                e.LineData(p).Groups(group).XYData(row).X = (e.LineData(p).Groups(group).XYData(row).X - xvalmin) * Xmul + objxvmin

                            End If

                            ' Y, Upper and Lower all use Nextyvalmin, Ymul and objyvmin, so the
                            ' confidence values keep their position relative to Y after mapping.
                            If e.LineData(p).Groups(group).XYData(row).Y <> -1.7e+308 Then
                                e.LineData(p).Groups(group).XYData(row).Y = (e.LineData(p).Groups(group).XYData(row).Y - Nextyvalmin) * Ymul + objyvmin
                            End If
                            If e.LineData(p).Groups(group).XYData(row).Upper <> -1.7e+308 Then
                                e.LineData(p).Groups(group).XYData(row).Upper = (e.LineData(p).Groups(group).XYData(row).Upper - Nextyvalmin) * Ymul + objyvmin
                            End If
                            If e.LineData(p).Groups(group).XYData(row).Lower <> -1.7e+308 Then
                                e.LineData(p).Groups(group).XYData(row).Lower = (e.LineData(p).Groups(group).XYData(row).Lower - Nextyvalmin) * Ymul + objyvmin
                            End If

                            ' After mapping, X is combined with objxvmax through CountCombinations
                            ' and then with objxvmin through Add, and Y is handled the same way
                            ' with the Y targets. These calls run on every point, including ones
                            ' whose value was left unmapped.
                            e.LineData(p).Groups(group).XYData(row).X = SpecialFunctions.CountCombinations(e.LineData(p).Groups(group).XYData(row).X, objxvmax)
                            e.LineData(p).Groups(group).XYData(row).X = SpecialFunctions.Add(e.LineData(p).Groups(group).XYData(row).X, objxvmin)

                            e.LineData(p).Groups(group).XYData(row).Y = SpecialFunctions.CountCombinations(e.LineData(p).Groups(group).XYData(row).Y, objyvmax)
                            e.LineData(p).Groups(group).XYData(row).Y = SpecialFunctions.Add(e.LineData(p).Groups(group).XYData(row).Y, objyvmin)

                            ' Upper and Lower are combined with the user bounds only when those
                            ' bounds are set. With no DataBounds YMax or YMin, the confidence
                            ' values keep just the linear mapping.
                            If NextYMax <> -1.7e+308 Then

                                e.LineData(p).Groups(group).XYData(row).Upper = SpecialFunctions.CountCombinations(e.LineData(p).Groups(group).XYData(row).Upper, NextYMax)
                                e.LineData(p).Groups(group).XYData(row).Lower = SpecialFunctions.CountCombinations(e.LineData(p).Groups(group).XYData(row).Lower, NextYMax)
                            End If

                            If NextYMin <> -1.7e+308 Then

                                e.LineData(p).Groups(group).XYData(row).Upper = SpecialFunctions.Add(e.LineData(p).Groups(group).XYData(row).Upper, NextYMin)
                                e.LineData(p).Groups(group).XYData(row).Lower = SpecialFunctions.Add(e.LineData(p).Groups(group).XYData(row).Lower, NextYMin)
                            End If

                            ' The rebuilt bounds come from the final values: X feeds XMinMax, Y
                            ' feeds YMinMax, and both Upper and Lower feed the shared CLMinMax
                            ' pair.
                            SpecialFunctions.AdjustLimit(e.LineData(p).Groups(group).XYData(row).X, e.LineData(p).Groups(group).XMinMax.Min, e.LineData(p).Groups(group).XMinMax.Max)
                            SpecialFunctions.AdjustLimit(e.LineData(p).Groups(group).XYData(row).Y, e.LineData(p).Groups(group).YMinMax.Min, e.LineData(p).Groups(group).YMinMax.Max)

                            SpecialFunctions.AdjustLimit(e.LineData(p).Groups(group).XYData(row).Upper, e.LineData(p).Groups(group).CLMinMax.Min, e.LineData(p).Groups(group).CLMinMax.Max)
                            SpecialFunctions.AdjustLimit(e.LineData(p).Groups(group).XYData(row).Lower, e.LineData(p).Groups(group).CLMinMax.Min, e.LineData(p).Groups(group).CLMinMax.Max)


                        Next
                    Next 'group
                Next 'p
            End If
        End If


    End Sub

End Module
End Namespace
