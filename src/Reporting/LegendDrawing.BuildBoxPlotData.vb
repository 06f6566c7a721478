' Fills a box-plot structure with generated sample data. It loads labels, picks a set of Y values
' by the structure's own input type, sizes group and row counts from DataLimits, and sets default
' group names from the string table. It then writes one row per point for every group and subgroup
' pair, with error bounds for the estimate input types. When DataLimits marks a custom range, the
' rows are passed to ScalePlotData with DisType.
Namespace Reporting
Partial Friend Module LegendDrawing

    Public Sub BuildBoxPlotData(ByRef DataLimits As LegendStructures.DataLimitsType, ByRef PC As BoxPlotInStructure, ByVal DisType As ZENDEZO.Enums._ProcDataInputType)

        Dim ii As Integer
        Dim xmin As Double
        Dim xmax As Double
        Dim Grp1 As Integer
        Dim Grp2 As Integer
        Dim ptr As Integer
        Dim TukeySet() As Double
        Dim Ptr1 As Integer
        Dim AxisParms As LegendStructures.AxisParmsType

        PC.SPL.Labels.LoadLabels()

        xmin = 3
        xmax = 118

        TukeySet = New Double() {0, xmin, 5, 10, 11, 12, 13, 14, 15, 20, 21, _
                                 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, _
                                 32, 33, 34, 35, 36, 37, 38, 39, 40, 45, _
                                 46, 47, 48, 49, 50, 55, 57, 83, xmax}

        ' The choice follows PC.SPL.ProcDataInputType, not DisType. Index 0 of each set is never
        ' read because points start at 1. The plain Tukey types give one point of 57.5, that is
        ' (118 - 3) / 2; the CL types give one point of 0; all others give 39 points from 3 to
        ' 118.
        Select Case PC.SPL.ProcDataInputType
            Case ZENDEZO.Enums._ProcDataInputType.TukeySetEst, ZENDEZO.Enums._ProcDataInputType.TukeySetFin
                TukeySet = New Double() {0, (xmax - xmin) / 2}
                DataLimits.NumPointsPerGroup = 1
            Case ZENDEZO.Enums._ProcDataInputType.TukeySetEstCL, ZENDEZO.Enums._ProcDataInputType.TukeySetFinCL
                TukeySet = New Double() {0, 0}
                DataLimits.NumPointsPerGroup = 1
            Case Else
                TukeySet = New Double() {0, xmin, 5, 10, 11, 12, 13, 14, 15, 20, 21, _
                                         22, 23, 24, 25, 26, 27, 28, 29, 30, 31, _
                                         32, 33, 34, 35, 36, 37, 38, 39, 40, 45, _
                                         46, 47, 48, 49, 50, 55, 57, 83, xmax}
                DataLimits.NumPointsPerGroup = TukeySet.GetUpperBound(0)
        End Select

        PC.SPL.NumGrp1s = SpecialFunctions.Add(DataLimits.NumGroups, 1)
        PC.SPL.NumGrp2s = SpecialFunctions.Add(DataLimits.NumSubGroups, 1)
        PC.SPL.NumGroups = PC.SPL.NumGrp1s * PC.SPL.NumGrp2s

        PC.SPL.NumRows = PC.SPL.NumGroups * DataLimits.NumPointsPerGroup

        'Set the default Group names
        ReDim PC.SPL.GroupName(PC.SPL.NumGroups)
        For ii = 1 To PC.SPL.NumGroups
            PC.SPL.GroupName(ii) = StringTable.ReadString(62041) & ii
        Next ii

        'Set the default First GroupNames
        ReDim PC.SPL.Grp1Name(DataLimits.NumGroups)
        ' The text used for first-group names depends on whether NumGrp2s equals 1.
        If PC.SPL.NumGrp2s = 1 Then
            For Grp1 = 1 To DataLimits.NumGroups
                PC.SPL.Grp1Name(Grp1) = StringTable.ReadString(372941) & Grp1
            Next Grp1
        Else
            For Grp1 = 1 To DataLimits.NumGroups
                PC.SPL.Grp1Name(Grp1) = StringTable.ReadString(565085) & Grp1
            Next Grp1
        End If

        'Set the default Second GroupNames
        ReDim PC.SPL.Grp2Name(DataLimits.NumSubGroups)
        For Grp1 = 1 To DataLimits.NumSubGroups
            PC.SPL.Grp2Name(Grp1) = StringTable.ReadString(565092) & Grp1
        Next Grp1

        'set the default data values
        ReDim PC.XYData(PC.SPL.NumRows)

        ii = 0
        Ptr1 = 0

        For Grp1 = 1 To DataLimits.NumGroups

            For Grp2 = 1 To DataLimits.NumSubGroups

                ' Ptr1 numbers each group and subgroup pair in order, so with 2 subgroups, group 2
                ' subgroup 1 is pair 3. Meanwhile ii counts rows across all pairs.
                Ptr1 = Ptr1 + 1

                For ptr = 1 To DataLimits.NumPointsPerGroup

                    ii = ii + 1

                    With PC.XYData(ii)

                        .Grp1 = Grp1
                        .Grp2 = Grp2
                        .Group = Ptr1

                        ' Dividing by the fourth root of the subgroup index leaves subgroup 1
                        ' unchanged and halves subgroup 16, where 40 becomes 20.
                        .Y = TukeySet(ptr) / Math.Pow(Grp2, 1 / 4)
                        .F = 1
                        .X = Grp1
                        .Text = ii.ToString()

                        Select Case PC.SPL.ProcDataInputType
                            Case ZENDEZO.Enums._ProcDataInputType.TukeySetEst, ZENDEZO.Enums._ProcDataInputType.TukeySetFin
                                ' The half-width is 5% of Y, so 57.5 gives 2.875 and bounds of
                                ' 54.625 to 60.375.
                                .ErrY.UserDelta = .Y / 20
                                .ErrY.UserLowerBound = .Y - .ErrY.UserDelta
                                .ErrY.UserUpperBound = .Y + .ErrY.UserDelta
                            Case ZENDEZO.Enums._ProcDataInputType.TukeySetEstCL, ZENDEZO.Enums._ProcDataInputType.TukeySetFinCL
                                ' A fixed half-width of 15 around Y = 0 gives bounds of -15 to 15.
                                ' Other input types leave ErrY unset.
                                .ErrY.UserDelta = 15
                                .ErrY.UserLowerBound = .Y - .ErrY.UserDelta
                                .ErrY.UserUpperBound = .Y + .ErrY.UserDelta
                            Case Else
                        End Select

                    End With

                Next ptr

            Next Grp2

        Next Grp1

        ' ii now holds the number of rows written. ScalePlotData receives it with xmin 3, xmax
        ' 118, and the YMin to YMax range at scale 1.
        If DataLimits.Custom = 1 Then
            AxisParms.Ref.MinPlot = DataLimits.YMin
            AxisParms.Ref.MaxPlot = DataLimits.YMax
            AxisParms.Scale = 1
            ScalePlotData(ii, xmin, xmax, AxisParms, PC.XYData, DisType)
        End If

    End Sub

End Module
End Namespace
