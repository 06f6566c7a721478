' Fits the Michaelis–Menten model for one group of observations, writes the header rows of a fit
' report, and gathers every group's points into a plot. The three routines do not call one another
' here; each takes the fit settings and group records from its caller. EstimateKmAndVmax reads
' each observation's transformed X and Y, using its count as a weight, and stores Km, Vmax, their
' variances and the total weight on the group record passed by reference. The value -1.7E+308
' marks a missing input value and also an output that could not be computed.
#Region "Imports"
Imports Reporting
Imports Reporting.RegressionModule
Imports Reporting.Reporting2
Imports Reporting.LegendStructures

#End Region
Namespace ZENDEZO
Partial Public NotInheritable Class MichaelisMenten

#Region "Class Level Constants Declarations"

#End Region

#Region "Class Level Variable Declarations"

#End Region

#Region "Routines"
    ' ****************************************************************************************************************************
    Private Sub WriteFitHeader(ByVal WmfMenu As Integer, ByVal GroupNum As Integer, ByVal FitType As CFitType, ByVal GrpCG() As CFGroupType, ByVal Heading() As RulerType, ByRef TX As HeType)

        ' The header is written only for menu code 13; any other code leaves TX untouched. With a
        ' single group the title is one fixed string; otherwise it adds the grouping variable name
        ' and this group's label.
        If WmfMenu = 13 Then
            Dim LSt As String
            If FitType.NGrps = 1 Then
                LSt = StringTable.ReadString(883393)
            Else
                LSt = StringTable.ReadString(954245) + FitType.GVarName + StringTable.ReadString(566560) + GrpCG(GroupNum).GroupLabel
            End If
            AutoReportModule.SetReportTitleOnly(LSt, 0, TX)
            ' Two rows follow the title, the second carrying six text cells.
            AutoReportModule.Invoke(StringTable.ReadString(954292), 0, "", 0, "", 0, StringTable.ReadString(954345), 0, TX)
            AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(244252), 0, StringTable.ReadString(954416), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, TX)
        End If
    End Sub
    ' ****************************************************************************************************************************
    Private Sub EstimateKmAndVmax(ByRef FitType As CFitType, ByRef GGG As CFGroupType, ByRef Panel As PanelFrm)

        ' This routine finds the estimates and variances of the parameters of the MM model
        Dim Km As Double = -1.7E+308
        ' Km and every other result start at the missing-value sentinel and keep it whenever a
        ' guard below fails, so a caller can tell when an estimate could not be formed.
        Dim Vmax As Double = -1.7E+308
        Dim ResVar As Double = -1.7E+308
        Dim VarKm As Double = -1.7E+308
        Dim VarVmax As Double = -1.7E+308
        Dim XYSum As Double = 0.0#
        Dim XXSum As Double = 0.0#
        Dim SumWRR As Double
        Dim SumW As Double = 0.0#
        Dim SumWX As Double = 0.0#
        Dim NWX As Double
        Dim NW As Double = 0.0#
        Dim SumWG As Double = 0.0#
        Dim SumWH As Double = 0.0#
        Dim SumWGH As Double
        Dim SumWG2 As Double
        Dim SumWH2 As Double = 0.0#
        Dim NWG As Double
        Dim NWH As Double
        Dim i As Integer
        Dim GD As Double
        Dim K As Double
        Dim m As Double
        Dim XT As Double
        Dim W As Double
        Dim NWGH As Double
        Dim NWG2 As Double
        Dim Num As Integer = 0
        Dim YTm As Double
        Dim S As Double
        Dim T As Double

        ' First find the sums used to find estimates, weights and sums of residuals.
        For i = 1 To GGG.NumObs
            XT = GGG.D(i).YTran
            GD = GGG.D(i).XTran
            W = GGG.D(i).Cnt
            ' A point counts only if both transformed values are present, X is nonzero (Y is
            ' divided by it next) and its weight is positive. Every later pass repeats this test,
            ' so all sums cover the same points.
            If XT <> -1.7E+308 And GD <> -1.7E+308 And GD <> 0.0# And W > 0.0# Then
                ' Each point gives the pair (Y/X, Y), and the fit treats Y as a straight line in
                ' Y/X, Y = Vmax - Km*(Y/X).
                NWGH = XT / GD
                NWG2 = XT
                Num = Num + 1
                SumW = SumW + W
                SumWG = SumWG + NWGH * W
                SumWH = SumWH + NWG2 * W
            End If
        Next i
        ' Find the Means
        If SumW > 0.0# Then
            ' These are the weighted means of Y/X and of Y. If no point passed, SumW is zero and
            ' all estimates stay at the sentinel.
            NWG = SumWG / SumW
            NWH = SumWH / SumW
            ' Find the sums used for estimates
            For i = 1 To GGG.NumObs
                XT = GGG.D(i).YTran
                GD = GGG.D(i).XTran
                W = GGG.D(i).Cnt
                If XT <> -1.7E+308 And GD <> -1.7E+308 And GD <> 0.0# And W > 0.0# Then
                    NWGH = XT / GD
                    NWG2 = XT
                    ' Centered deviations build the weighted sums of squares for Y/X (XXSum), for
                    ' Y (SumWH2) and for their cross product (XYSum).
                    K = NWGH - NWG
                    m = NWG2 - NWH
                    Num = Num + 1
                    XXSum = XXSum + K * K * W
                    SumWH2 = SumWH2 + m * m * W
                    XYSum = XYSum + K * m * W
                End If
            Next i
            ' Find the estimates
            SumWGH = NWG * SumWH2 - NWH * XYSum
            SumWG2 = NWH * XXSum - NWG * XYSum
            ' Km is the ratio of these two combinations, and Vmax then puts the line through the
            ' weighted means. Example: points (X,Y) = (1,2) and (2,3) with weight 1 give means
            ' 1.75 and 2.5, XXSum 0.125, SumWH2 0.5 and XYSum -0.25. So Km = 1.5/0.75 = 2 and Vmax
            ' = 2.5 + 2*1.75 = 6, and both points lie on Y = 6 - 2*(Y/X). A zero denominator
            ' leaves both at the sentinel.
            If SumWG2 <> 0.0# Then
                Km = SumWGH / SumWG2
                Vmax = NWH + Km * NWG
                ' Find the sum of the residuals
                If SumW > 2.0# Then
                    ' With total weight above 2, ResVar is the weighted residual sum of squares of
                    ' Y about that line, since each residual equals m + Km*K, divided by SumW - 2.
                    ' In the example SumW is exactly 2, so no variances are computed.
                    ResVar = (SumWH2 + 2.0# * Km * XYSum + Km * Km * XXSum) / (SumW - 2.0#)
                    SumWX = 0.0#
                    NW = 0.0#
                    ' This pass takes the weighted mean of Vmax/(X+Km) over points where X+Km is
                    ' nonzero, so NW can be smaller than SumW when such points are skipped.
                    For i = 1 To GGG.NumObs
                        XT = GGG.D(i).YTran
                        GD = GGG.D(i).XTran
                        W = GGG.D(i).Cnt
                        If XT <> -1.7E+308 And GD <> -1.7E+308 And GD <> 0.0# And W > 0.0# Then
                            If (GD + Km) <> 0.0# Then
                                YTm = Vmax / (GD + Km)
                                NW = NW + W
                                SumWX = SumWX + YTm * W
                            End If
                        End If
                    Next i
                    If NW > 0.0# Then
                        NWX = SumWX / NW
                        SumWRR = 0.0#
                        ' This pass sums the weighted squared deviations of the same quantity
                        ' Vmax/(X+Km) about its mean NWX, over the same points.
                        For i = 1 To GGG.NumObs
                            XT = GGG.D(i).YTran
                            GD = GGG.D(i).XTran
                            W = GGG.D(i).Cnt
                            If XT <> -1.7E+308 And GD <> -1.7E+308 And GD <> 0.0# And W > 0.0# Then
                                If (GD + Km) <> 0.0# Then
                                    YTm = Vmax / (GD + Km)
                                    S = YTm - NWX
                                    SumWRR = SumWRR + S * S * W
                                End If
                            End If
                        Next i
                        If Vmax * Vmax <> 0.0# Then
                            ' T scales that spread by 1 + 2*ResVar/Vmax^2. VarKm is ResVar over T,
                            ' and VarVmax adds ResVar/SumW to NWX^2 times VarKm. A zero Vmax or a
                            ' non-positive T leaves both variances at the sentinel.
                            T = (1 + 2.0# * ResVar / (Vmax * Vmax)) * SumWRR
                            If T > 0.0# Then
                                VarKm = ResVar / T
                                VarVmax = ResVar / SumW + NWX * NWX * VarKm
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Save values
        GGG.Km = Km
        GGG.Vmax = Vmax
        GGG.VarKm = VarKm
        GGG.VarVmax = VarVmax
        ' MMCnt is stored even when the fit fails, so it is 0 when no point qualified.
        GGG.MMCnt = SumW
    End Sub
    ' ****************************************************************************************************************************
    Private Sub BuildAndShowFitPlot(ByRef FitType As CFitType, ByRef GrpCG() As CFGroupType, ByRef PlotTitle As String, ByRef PlotObj As Object)

        FitType.FPT.GName = FitType.GVarName
        Dim Freq As Double
        Dim NPts As Integer
        Dim RowNum As Integer
        Dim SP As SpInParmsType
        SP.CurveFitFlag = 1
        SP.NumRows = 0
        Dim XV As Double
        Dim PA() As PlotArrayType
        Dim YV As Double
        Dim i As Integer
        Dim Grp As Integer
        Dim Obs As Integer

        ' The total observation count over groups 1 to NGrps sizes the point array as an upper
        ' bound; index 0 of PA is never filled.
        For i = 1 To FitType.NGrps
            SP.NumRows = SP.NumRows + GrpCG(i).NumObs
        Next i
        ReDim PA(SP.NumRows)
        NPts = 0
        For Grp = 1 To FitType.NGrps
            For Obs = 1 To GrpCG(Grp).NumObs
                With GrpCG(Grp).D(Obs)
                    Freq = 1.0#
                    RowNum = .Row
                    ' FuncType 1 plots raw X and Y; any other value plots the transformed values
                    ' that the estimate uses.
                    If FitType.FPT.FuncType = 1 Then
                        YV = .yraw
                        XV = .xraw
                    Else
                        YV = .YTran
                        XV = .XTran
                    End If
                    ' Freq is always 1 here, so a point is kept when neither value is the missing
                    ' sentinel. NPts counts the kept points and gives each its one-based slot.
                    If XV <> -1.7E+308 AndAlso YV <> -1.7E+308 AndAlso Freq > 0.0# Then
                        NPts = NPts + 1
                        With PA(NPts)
                            .X = XV
                            .Y = YV
                            .Group = Grp
                            .F = Freq
                            .W = 1.0#
                            .Row = RowNum
                            .Text = RowNum.ToString()
                        End With
                    End If
                End With
            Next Obs
        Next Grp
        ' The row count and array length shrink to the points actually kept, so skipped
        ' observations leave no empty slots at the end.
        SP.NumRows = NPts
        ReDim Preserve PA(NPts)

        ' The fit settings and group array are cloned. Then, for indexes 0 to NGrps, each cloned
        ' group's observation array is cut to one element, so the plot receives the group
        ' descriptors while the points themselves travel in PA. The loop needs GrpCG to have an
        ' element at index 0.
        SP.CurveFit = CType(FitType.Clone(), CFitType)
        SP.CurveFitGroups = CType(GrpCG.Clone(), CFGroupType())
        For i = 0 To FitType.NGrps
            ReDim SP.CurveFitGroups(i).D(0)
        Next i
        SP.Formtype = Enums._FormType.CFPlotFrm
        SP.PlotSubType = FitType.FPT.PlotSubType
        SP.EditInteractive = FitType.FPT.EditInteractive
        SP.VariableLabels = FitType.VariableNames
        SP.Alpha = FitType.Alpha
        SP.NoInt = 0
        SP.Overlay = 0
        SP.ShowRadiusPct = 0
        SP.NumGroups = FitType.NGrps
        SP.GraphicsInitType = 2
        SP.IndPlots = FitType.GroupType
        ' Group names use slots 1 to NumGroups, matching the Group numbers stored in PA.
        ReDim SP.GroupName(SP.NumGroups)
        For i = 1 To FitType.NGrps
            SP.GroupName(i) = FitType.GrpLabel(i)
        Next i
        SP.Labels = CType(FitType.FPT.Labels.Clone(), LabelSubstitutesType)

        ' IdWmf 0 takes the plot count and file name from the fit settings; otherwise the Wmf
        ' entry chosen by IdWmf supplies both.
        If FitType.IdWmf = 0 Then
            CurveModels.RenderPlotMetafile(SP, PA, FitType.FPT.NumPlots, FitType.WmfName, PlotTitle, PlotObj)
        Else
            CurveModels.RenderPlotMetafile(SP, PA, FitType.Wmf(FitType.IdWmf).NumPlots, FitType.Wmf(FitType.IdWmf).WmfName, PlotTitle, PlotObj)
        End If
    End Sub
#End Region

End Class
End Namespace
