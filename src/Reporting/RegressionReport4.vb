Namespace Reporting
Module RegressionReport4
    ''' <summary>
    ''' Reads one data row into OBS for the multiple regression in MR: the numeric X values, the
    ''' level of each categorical X, the design row Xd and the weight. Xd(1..NX) hold the active
    ''' model columns (the constant column takes none; its coefficient is Beta(0)) and Xd(MCY) the
    ''' response. -1.7E+308 marks a missing value: every design column when any X is missing, and
    ''' Xd(MCY) when Y is missing. The weight is the frequency value when a frequency variable is
    ''' given (0 when it is missing), else 1. A negative row number names the same row.
    ''' </summary>
    Public Sub BuildObservation(ByRef RowNum As Integer, ByRef MR As PlotStructures.MRType, ByRef OBS As AnalysisModels.MLObsType)
        Dim Row As Integer = System.Math.Abs(RowNum)
        Dim DataFound, n, k, x, Count, CatPos As Integer
        Dim XMissing As Integer
        Dim Prod, Coef As Double

        OBS.Row = Row
        ReDim OBS.X(MR.NumNXVars)
        ReDim OBS.CI(MR.NumCXVars)
        ReDim OBS.Xd(MR.Mdl.NumXs + 1)
        ProcDataHelpers.LoadRowValuesOrBlank(Row, MR.NumVars, MR.Vt, MR.XObs, DataFound)

        XMissing = 0
        For n = 1 To MR.Mdl.NumXVars
            If MR.Vt(n).IsMissing Then XMissing = 1 : Exit For
        Next n
        If XMissing = 0 Then
            For n = 1 To MR.NumNXVars
                OBS.X(n) = CDbl(MR.XObs(MR.Mdl.Vars(n).Var.VarNo))
            Next n
            For n = 1 To MR.NumCXVars
                CatPos = n + MR.NumNXVars
                ModelFitting.AddUniqueObject(MR.XObs(MR.Mdl.Vars(CatPos).Var.VarNo), MR.Mdl.Vars(CatPos).Var.DataType, MR.Mdl.Cat(n).NumC, MR.Mdl.Cat(n).C, OBS.CI(n))
            Next n
        End If

        ' Each design column is a product over its variables: a numeric variable gives its value,
        ' a categorical one its contrast coefficient for the row's level.
        Count = 0
        For k = 1 To MR.Mdl.NumXs
            With MR.Mdl.df(k)
                If .Active = 1 AndAlso .NumVars > 0 Then
                    Count += 1
                    If XMissing = 1 Then
                        OBS.Xd(Count) = -1.7E+308
                    Else
                        For n = 1 To .NumVars
                            x = .VarId(n)
                            If MR.Mdl.Vars(x).NumLevels <= 1 Then
                                Coef = OBS.X(x)
                            Else
                                Coef = MR.Mdl.Vars(x).Contrast(.Lvl(n), OBS.CI(x - MR.NumNXVars))
                            End If
                            If n = 1 Then Prod = Coef Else Prod *= Coef
                        Next n
                        OBS.Xd(Count) = Prod
                    End If
                End If
            End With
        Next k

        If MR.Vt(MR.YPos).IsMissing Then
            OBS.YMissing = 1
            OBS.Xd(MR.MCY) = -1.7E+308
        Else
            OBS.YMissing = 0
            OBS.Xd(MR.MCY) = CDbl(MR.XObs(MR.Mdl.Vars(MR.YPos).Var.VarNo))
        End If

        OBS.FMissing = 0
        OBS.Weight = 1
        If MR.NumFVars > 0 AndAlso MR.FreqPos > 0 Then
            If MR.Vt(MR.FreqPos).IsMissing Then
                OBS.FMissing = 1
                OBS.Weight = 0
            Else
                OBS.Weight = CDbl(MR.XObs(MR.Mdl.Vars(MR.FreqPos).Var.VarNo))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Robust regression by iterative reweighting: one weighted fit per iteration (FitRobustRegression),
    ''' then the residual scale and quartiles for the next weights (ComputeRobustStats). Iterations stop
    ''' after MaxIters, or once the largest beta change falls below MinBetaChng after the first pass;
    ''' iter is left one past the last completed fit, as the iteration tables read it.
    ''' </summary>
    Public Sub RunRobustRegression(ByRef MR As PlotStructures.MRType, ByRef MF As ZENDEZO.PanelFrm)
        ReDim MR.Rob.MAD(MR.Rob.MaxIters)
        ReDim MR.Rob.R25(MR.Rob.MaxIters)
        ReDim MR.Rob.R50(MR.Rob.MaxIters)
        ReDim MR.Rob.R75(MR.Rob.MaxIters)
        ReDim MR.Rob.R100(MR.Rob.MaxIters)
        ReDim MR.Rob.RobustLimit(MR.Rob.MaxIters)
        ReDim MR.Rob.MaxChange(MR.Rob.MaxIters)
        ReDim MR.Rob.Beta(MR.Rob.MaxIters, MR.NX)
        ReDim MR.Rob.LastBeta(MR.NX)
        With MR.Rob
            For .iter = 0 To .MaxIters
                RegressionEngine.FitRobustRegression(MR, MF)
                RegressionEngine.ComputeRobustStats(MR, MF)
                If MR.Rob.MaxChange(MR.Rob.iter) < MR.Rob.MinBetaChng And MR.Rob.iter > 0 Then .iter = .iter + 1 : Exit For
            Next
        End With
    End Sub
End Module
End Namespace
