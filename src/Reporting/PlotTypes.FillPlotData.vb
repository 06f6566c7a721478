Option Strict Off
Option Explicit On
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module PlotTypes

    ''' <summary>
    ''' Overwrites plotInput.SPL's group data and clears its labels, filling NumGroups groups of
    ''' NumPointsPerGroup random points each. With zero groups no points are made and XYData holds
    ''' only the unused slot 0.
    ''' </summary>
    Public Sub FillPlotData(ByRef limits As LegendStructures.DataLimitsType, ByRef plotInput As DRPlotInType)
        ' ---------------------------------------------------------------
        ' Build the X,Y, and group numbers arrays
        ' added consideration for IntsOnly December 31, 2011
        ' ---------------------------------------------------------------
        Dim Group As Integer
        Dim i As Integer
        Dim Start As Integer
        ' Obsi is the running row across all groups, so group g's points occupy rows
        ' (g-1)*NumPointsPerGroup+1 through g*NumPointsPerGroup.
        Dim Obsi As Integer
        Dim Xmin As Double
        Dim Xmax As Double
        Dim Ymin As Double
        Dim Ymax As Double
        Dim YIntsOnly As Integer
        Dim XIntsOnly As Integer

        With plotInput.SPL

            .NumGroups = limits.NumGroups
            ' For example, 3 groups of 10 points gives 30 rows.
            .NumRows = limits.NumGroups * limits.NumPointsPerGroup
            .Labels.LoadLabels()

            'added 1 to the array size 
            ReDim plotInput.XYData(.NumRows)


            Xmin = limits.XMin
            Xmax = limits.XMax
            XIntsOnly = limits.XIntsOnly
            Ymin = limits.YMin
            Ymax = limits.YMax
            YIntsOnly = limits.YIntsOnly

            ' Groups are numbered from 1, so slot 0 of GroupName and Deming.Group stays unused.
            ReDim .GroupName(limits.NumGroups)
            Obsi = 0
            ReDim .Deming.Group(limits.NumGroups)
            ' 0.05 gives 95% confidence limits.
            .Deming.Alpha_CI = 0.05
            .Deming.Deming_DF_Type = RegressionTypes.DegreesOfFreedomKind.Standard
            ' Must match the number of groups filled below, because each group gets its own Deming
            ' estimates.
            .Deming.NumGroupingLevels = .NumGroups

            For Group = 1 To limits.NumGroups
                ' The group name is the string-table prefix followed by the group number.
                .GroupName(Group) = StringTable.ReadString(62041) & Group.ToString()
                .Deming.Group(Group).AllocateArrays(limits.NumPointsPerGroup, 1, 1)


                For i = 1 To limits.NumPointsPerGroup
                    'i is the point number within each group
                    'obsi is the current point number including number of observations per group
                    'therefore, it is used for the X array index 
                    Obsi = Obsi + 1
                    If (i = 1) Then
                        Start = Obsi
                    End If
                    With plotInput.XYData(Obsi)
                        .Group = Group
                        'Added consideration for IntsOnly  Dec 31, 2011
                        .X = PlotFormFactory.GenerateRandomValue(Xmin, Xmax, XIntsOnly <> 0)
                        ' The slope falls as 0.95 divided by the group number, so the groups fan
                        ' apart. Noise of up to ±10 is then added. For example, with Ymin 0 and X
                        ' 50, group 2 gives 23.75 plus noise. The noise is never rounded to an
                        ' integer.
                        .Y = Ymin + (0.95 / Group) * (.X) + PlotFormFactory.GenerateRandomValue(-10D, 10D, False)
                        If (YIntsOnly <> 0) Then
                            .Y = System.Math.Round(.Y)
                        End If

                        'Added consideration for IntsOnly  Dec 31, 2011
                        'Added the following if statement blocks. 
                        '-------------------------------------------
                        If (.Y < Ymin) Then
                            .Y = Ymin
                        End If

                        If (.Y > Ymax) Then
                            .Y = Ymax
                        End If
                        '-------------------------------------------

                        .F = 1.0#
                        ' Every point has weight 1, so SumWeights ends equal to the point count.
                        .W = 1.0#
                        ' The label is the overall row number, not the number within the group.
                        .Text = Obsi.ToString
                    End With
                    ' SampleCount is a Double, so it is rounded each time before being used as an
                    ' array index. It advances by one per point, and the arrays sized by
                    ' AllocateArrays are filled at that position.
                    With .Deming.Group(Group)
                        'Changed nint to math.round because of system misssing values on T4
                        .SampleCount = .SampleCount + 1.0#
                        .Weights(System.Math.Round(.SampleCount)) = 1.0#
                        .SumWeights = .SumWeights + .Weights(CInt(System.Math.Round(.SampleCount)))
                        ' Row keeps i, the position within this group, not the overall row Obsi.
                        .Row(System.Math.Round(.SampleCount)) = i
                        .YData(System.Math.Round(.SampleCount)) = plotInput.XYData(Obsi).Y
                        .SumY = .SumY + .YData(Math.Round(.SampleCount))
                        .XData(Math.Round(.SampleCount)) = plotInput.XYData(Obsi).X
                        .SumX = .SumX + .XData(Math.Round(.SampleCount))
                        ' SumXX is accumulated alongside SumX and SumY. The group estimates that
                        ' follow the loop are computed only after all of the group's points have
                        ' been added.
                        .SumXX = .SumXX + System.Math.Pow(.XData(System.Math.Round(.SampleCount)), 2.0#)
                    End With

                Next i
                'sets N, mean values and sum of squares 
                DemingJackknife.ComputeGroupEstimates(Group, .Deming, 0)
                'sets the variance values
                DemingJackknife.EstimateJackknifeErrors(Group, .Deming)
                'sets N-1, intercept, slope and N-2
                DemingJackknife.ComputeInferenceStats(Group, .Deming)

            Next Group
            ' The plot-level alpha matches Deming.Alpha_CI set above.
            .Alpha = 0.05
            .NoInt = 0
        End With

    End Sub
    <Serializable()>
    Partial Structure DRPlotType
        Implements ICloneable

        'Graphics Space Variables
        'Control Structure
        'Curve Fit Records


    End Structure

End Module
End Namespace
