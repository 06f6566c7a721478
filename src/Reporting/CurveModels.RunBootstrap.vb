Imports ZENDEZO

Namespace Reporting
    Partial Module CurveModels
        '-----------------------------------------------------------------------------------------------------------------------------------------------------
        '=====================================================================================================================================================
        'Bootstrapping subroutines
        '=====================================================================================================================================================

        'Identical to Bootstrap_Case_Resampling but the residuals are
        '  resampled instead of the X,Y pairs.
        Public Sub RunBootstrap(ByRef P As RegressionModule.CFitType, ByRef Group As RegressionModule.CFGroupType, ByRef PnlFrm As PanelFrm)
            'Allocate space for the Residual Array
            Dim ResidArr(1) As RegressionModule.CFGroupType
            Dim Obs() As Integer
            Dim Yhat_Pred As RegressionModule.PredValueType
            Group.BT = P.BT.Clone
            ' This clone is the template: each replicate recopies it, so the fitted Group itself
            ' is never resampled.
            ResidArr(0) = Group.Clone

            With ResidArr(0)
                ' One row per counted observation, so SumCnt bounds the expanded array before rows
                ' are filtered.
                .NumObs = CInt(Group.SumCnt)
                ReDim .D(.NumObs)
            End With

            Dim Resid(ResidArr(0).NumObs) As Double
            'Create the Array of Residuals
            Dim i, j, k, Reps As Integer
            Dim ResidMean As Double = 0
            Dim Count As Integer = 0
            For j = 1 To Group.NumObs
                ' Rows with zero count or a residual equal to the -1.7E+308 marker are left out of
                ' the resampling pool.
                If Group.D(j).Cnt > 0 AndAlso Group.D(j).ResidTran <> -1.7E+308 Then
                    For k = 1 To Group.D(j).Cnt
                        Count += 1
                        ResidArr(0).D(Count) = Group.D(j).Clone
                        ' A row with Cnt = 3 becomes three rows of Cnt = 1, so each observation
                        ' can be drawn on its own.
                        ResidArr(0).D(Count).Cnt = 1
                        Resid(Count) = ResidArr(0).D(Count).ResidTran
                        ResidMean += Resid(Count)
                    Next k
                End If
            Next j
            ' With fewer usable residuals than parameters no refit is possible, and the sub
            ' returns before any bootstrap arrays are sized.
            If Count < ResidArr(0).NumParms Then Exit Sub
            ResidMean /= Count
            ' Factor 1/sqrt(1 - 1/n) = sqrt(n/(n-1)); for n = 5 it is 1/sqrt(0.8), about 1.118.
            Dim ResidStdDev As Double = 1 / Math.Sqrt(Math.Abs(1 - 1 / Count))
            ReDim Preserve ResidArr(0).D(Count)
            ResidArr(0).NumObs = Count
            ResidArr(0).BT.N = Count
            For j = 1 To Count
                ' Residuals are centred to mean zero and inflated by that factor before being
                ' drawn.
                Resid(j) = (Resid(j) - ResidMean) * ResidStdDev
            Next j

            'Loop to perform the bootstrap
            Dim Nb As Integer
            Nb = Group.BT.Nb
            ReDim Group.BT.Beta(Group.NumParms)
            ReDim Group.BT.MRB.B(Group.NumParms)
            For j = 1 To Group.NumParms
                ReDim Group.BT.MRB.B(j).X(Nb)
                Group.BT.MRB.B(j).Value = Group.Beta(j)

                'Initialize the max and min for B(I)
                Group.BT.MRB.B(j).Min = -1.7E+308
                ' Min starts at the most negative and Max at the most positive stored value.
                Group.BT.MRB.B(j).Max = Math.Abs(-1.7E+308)
            Next j

            'we need to initialize the YCL array in the multiple response Bootstrap type
            'also initialize the bootstrap confidence limits
            'perform the initialization loop here...
            ReDim Group.BT.MRB.YCL(Group.BT.NXVals)
            ReDim Group.BT.MRB.YPL(Group.BT.NXVals)
            For i = 1 To Group.BT.NXVals
                ReDim Group.BT.MRB.YCL(i).X(Nb)
                ReDim Group.BT.MRB.YPL(i).X(Nb)
                k = 0
                ' Value holds the prediction from the original fit at this X.
                Call PredictValue(k, Group.BT.XVals(i), P, Group, Yhat_Pred)
                Group.BT.MRB.YCL(i).Value = Yhat_Pred.Yhat
                Group.BT.MRB.YPL(i).Value = Yhat_Pred.Yhat
                'Initialize the max and min for YCL(I)
                Group.BT.MRB.YCL(i).Min = -1.7E+308
                Group.BT.MRB.YCL(i).Max = Math.Abs(-1.7E+308)
                Group.BT.MRB.YPL(i).Min = -1.7E+308
                Group.BT.MRB.YPL(i).Max = Math.Abs(-1.7E+308)
            Next i
            For j = 1 To Nb
                ' A fresh copy each replicate keeps one resample from carrying into the next.
                ResidArr(1) = ResidArr(0).Clone
                ResidArr(1).BT.j = j
                ' Progress is written every 20 replicates and cancellation is polled every 100.
                If j Mod 20 = 0 Then
                    StyleMapper.AppendLine(PnlFrm.RichTextBox_Notes, StringTable.ReadString(963946) & CStr(j))

                    If j Mod 100 = 0 Then
                        ChartHelpers.PollForCancel()
                    End If
                End If
                ' Up to Redos resamples are tried; if none fits, the last failed fit's values are
                ' still stored.
                For Reps = 1 To P.BT.Redos
                    'Generate an array randomly sampled from 1 to Count.
                    ChartHelpers.GenerateRandomIndices(Count, Obs)

                    'Fill in the new array for this bootstrap sample.
                    For i = 1 To Count
                        ResidArr(1).D(i) = ResidArr(0).D(Obs(i)).Clone
                    Next i

                    'Fit the curve
                    Call FitModel(P, ResidArr(1), PnlFrm)

                    If ResidArr(1).CantCompute = 0 Then
                        Exit For
                    End If
                Next Reps

                'Store the values of Beta
                For k = 1 To Group.NumParms
                    Group.BT.MRB.B(k).X(j) = ResidArr(1).Beta(k)
                Next k
                'Store the bootstrap results in YCL for this bootstrap
                'sample.

                Dim Range As Double = TextBuilder.NextDouble()
                ' If NextDouble returns [0, 1), Ri lies in 1..Count; with Count = 10 and 0.95,
                ' Int(10.5) = 10.
                Dim Ri As Integer = CInt(Int((Count * Range) + 1))

                For i = 1 To Group.BT.NXVals
                    k = 0
                    Call PredictValue(k, Group.BT.XVals(i), P, ResidArr(1), Yhat_Pred)
                    Group.BT.MRB.YCL(i).X(j) = Yhat_Pred.Yhat
                    ' One randomly drawn residual is added to every X value of this replicate to
                    ' form the prediction sample.
                    Group.BT.MRB.YPL(i).X(j) = Yhat_Pred.Yhat + Resid(Ri)
                Next i

                ' Trouble stops the run before any limits are computed.
                If ResidArr(1).BT.Trouble > 0 Then Exit Sub
                'Write the J-th estimate to the output window.
                If ResidArr(1).BT.j Mod 100 = 0 Then
                    StyleMapper.AppendLine(PnlFrm.RichTextBox_Notes, StringTable.ReadString(963946) & CStr(j))
                    If j Mod 100 = 0 Then
                        ChartHelpers.PollForCancel()
                    End If
                End If
            Next j

            'Loop to calculate confidence limits.
            For i = 1 To Group.BT.NXVals
                ' Limits come from all Nb stored replicate values for each X.
                Call RegressionReport3.ComputeBootLimits(Nb, Group.BT.NAlphas, Group.BT.Percentiles, Group.BT.CL_Type, Group.BT.Alpha, Group.BT.MRB.YCL(i))
                Call RegressionReport3.ComputeBootLimits(Nb, Group.BT.NAlphas, Group.BT.Percentiles, Group.BT.CL_Type, Group.BT.Alpha, Group.BT.MRB.YPL(i))
            Next i
            'Loop to calculate confidence limits for beta
            For j = 1 To Group.NumParms
                Call RegressionReport3.ComputeBootLimits(Nb, Group.BT.NAlphas, Group.BT.Percentiles, Group.BT.CL_Type, Group.BT.Alpha, Group.BT.MRB.B(j))
            Next j
        End Sub
        Public Sub BuildScatterPlotData(ByRef Dt As LegendStructures.ScatterPlotInType, ByRef DataLimits As LegendStructures.DataLimitsType, ByRef XAxis As LegendStructures.AxisParmsType, ByRef YAxis As LegendStructures.AxisParmsType)
            'This procedure prepares the point for the Group DOE Plot
            'Begin by puting the variables in the form needed by OldGraph
            'note that OldGraph works with Z values as X, 5/06

            Dim GroupNum As Integer
            Dim X() As Double
            Dim Y() As Double
            Dim Z1 As Double
            Dim Z2 As Double
            Dim Width As Double
            Dim Range As Double
            Dim Start1 As Double
            Dim Start2 As Double
            Dim SDMultiplier As Double

            Dim LoopTo As Integer

            Start1 = 0
            ' Both axes default to 0..100 unless Custom = 1 supplies limits.
            Start2 = 100
            Dim Start3 As Double = 0
            Dim Start4 As Double = 100
            Dt.ScatterParms.NumGroups = DataLimits.NumGroups
            Dt.ScatterParms.NumRows = DataLimits.NumGroups * DataLimits.NumPointsPerGroup
            If DataLimits.Custom = 1 Then Start1 = DataLimits.XMin
            If DataLimits.Custom = 1 Then Start2 = DataLimits.XMax
            If DataLimits.Custom = 1 Then Start3 = DataLimits.YMin
            If DataLimits.Custom = 1 Then Start4 = DataLimits.YMax
            'If half normal, min had to be < max.  Else if min = max
            'then min = min & max = min + 10
            If Start1 > Start2 Then Call SpecialFunctions.Relabel(Start1, Start2)
            If Start3 > Start4 Then Call SpecialFunctions.Relabel(Start3, Start4)
            ' Equal limits are widened by 10, for example 5..5 becomes 5..15.
            If Start1 = Start2 Then Start2 = Start1 + 10
            If Start3 = Start4 Then Start4 = Start3 + 10


            Dt.ScatterParms.Labels.LoadLabels()
            ReDim Dt.XYData(Dt.ScatterParms.NumRows)

            ' The Y range is split into one band per group; 0..100 with 4 groups gives bands 25
            ' wide.
            Dim YWidth As Double = (Start4 - Start3) / DataLimits.NumGroups
            Range = Start2 - Start1
            ReDim Dt.ScatterParms.GroupName(DataLimits.NumGroups)
            GroupNum = 0

            LoopTo = DataLimits.NumPointsPerGroup

            ReDim X(LoopTo)
            ReDim Y(LoopTo)

            'Turn this into a 3 standard deviation halfnormal plot
            SDMultiplier = 3.0#
            'Find two extremes to span the range
            Z2 = 1.0E+308
            Z1 = -1.0E+308

            For j = 1 To LoopTo
                ' j plus jitter within ±3, over LoopTo + 1, spreads points roughly evenly with
                ' overlap.
                X(j) = (j + PlotFormFactory.GenerateRandomValue(-SDMultiplier, SDMultiplier, False)) / (LoopTo + 1)
                Y(j) = (j + PlotFormFactory.GenerateRandomValue(-SDMultiplier, SDMultiplier, False)) / (LoopTo + 1)
                X(j) = X(j) * Range
                Y(j) = Y(j) * YWidth
                If X(j) < Z2 Then Z2 = X(j)
                If X(j) > Z1 Then Z1 = X(j)
            Next j

            Width = Z1 - Z2

            For j = 1 To LoopTo
                ' The smallest X maps to Start1 and the largest to Start2.
                X(j) = (X(j) - Z2) / Width
                X(j) = (X(j) * Range + Start1)

            Next j
            Dim GroupStart As Integer
            For i = 1 To DataLimits.NumGroups
                'this is the group name for group i
                Dt.ScatterParms.GroupName(i) = StringTable.ReadString(62041) & i.ToString
                ' Every group reuses the same X and Y offsets and differs only by its band.
                For j = 1 To DataLimits.NumPointsPerGroup
                    GroupNum += 1
                    If j = 1 Then GroupStart = GroupNum

                    Dt.XYData(GroupNum).Group = i
                    Dt.XYData(GroupNum).X = X(j)
                    ' Group i is shifted up by (i - 1) band widths from Start3.
                    Dt.XYData(GroupNum).Y = Y(j) + (i - 1) * YWidth + Start3
                    Dt.XYData(GroupNum).F = 1
                    Dt.XYData(GroupNum).W = 1
                Next j
            Next i

        End Sub

    End Module
End Namespace
