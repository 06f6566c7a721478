' Builds the residual diagnostics of a regression fit for a report: two scatter plots of
' residuals, a probability plot of standardized residuals, and per-row fitted values, residuals
' and prediction intervals written to process-data storage. Every array uses -1.7E+308 as the
' missing-value marker, so each step tests for it and passes it on instead of computing with it.
' Per-row helpers work on the row held in Fit.Row or Fit.Row1 and return results through fields of
' Fit such as YYHat, Yhat0 and ResidVal, so callers must set the row before calling.
' ComputeResidualSummary fills ResidTran, ResidRaw and PredVal, which the plots and PrepareFitData
' then read.
Namespace Reporting
Partial Friend NotInheritable Class FitReport


    ''' <summary>
    ''' Plots standardized residuals against raw X, skipped when the panel switch at index 90 is
    ''' zero. Each residual is recomputed as (YTran - YHat) / Se from ComputeStatistics rather than
    ''' read from ResidTran. A row whose residual cannot be standardized is still plotted, with its
    ''' Y left at the missing marker.
    ''' </summary>
    Private Sub BuildTransformedResidualPlot(ByVal VarPt As Integer, ByVal Row As Integer, ByRef Fit As RegressionModule.CFitType)

        Dim Inp As LegendStructures.SpInParmsType
        Dim XP() As LegendStructures.PlotArrayType
        Dim XPRow As Integer
        Dim Row2 As Integer
        Dim XHat As Double
        Dim YHat As Double
        Dim Se As Double
        Dim DF As Double
        Dim ResidSng As Double

        '== Scatter Plot of Residuals VS. X values.


        If (_panelObjects(90).V(0) = 0) Then GoTo BYE

        ' The value on the panel row passed in decides whether the plot dialog is interactive.
        Inp.EditInteractive = CInt(_panelObjects(Row).V(0))
        Inp.VariableLabels = Fit.VariableNames
        Inp.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        Inp.Overlay = 0
        Inp.PlotSubType = _panelObjects(VarPt).PlotSubType
        Inp.ShowRadiusPct = _panelObjects(VarPt).ShowRadiusPct
        Inp.ShowNoInt = _panelObjects(VarPt).ShowNoInt
        Inp.ShowAlpha = _panelObjects(VarPt).ShowAlpha

        Inp.NumGroups = 1
        ReDim Inp.GroupName(Inp.NumGroups)
        Inp.NumRows = Fit.FPT.NumObs

        Inp.DontChangeModel = 1

        Inp.Labels.LabelX = Fit.FPT.LabX
        Inp.Labels.LabelY = StringTable.ReadString(1106263) & Fit.FPT.LabTranY
        Inp.Labels.LabelT = Inp.Labels.LabelY & StringTable.ReadString(536181) & Inp.Labels.LabelX
        Inp.Labels.LabelM = StringTable.ReadString(1106074) & _modelName & StringTable.ReadString(566560) & Fit.FPT.Mdl0
        Inp.Labels.TextLabel1 = ""
        Inp.Labels.TextLabel2 = ""
        Inp.Labels.XVar = Inp.Labels.LabelX
        Inp.Labels.YVar = Inp.Labels.LabelY
        Inp.Labels.GroupLabel = ""
        Inp.Labels.GroupValue = ""
        Inp.GroupName(1) = ""

        Inp.Labels.LoadVariableInfo(Fit.XVar, 0, 0)


        ' XP is filled from index 1, so only XPRow entries are valid. NumRows is cut back to that
        ' count after the loop.
        ReDim XP(Inp.NumRows)
        XPRow = 0
        For Row2 = 1 To Fit.FPT.NumObs
            ' Only rows with both a raw X and a raw residual are kept, so XPRow can end below
            ' NumObs.
            If (Not Fit.XRaw(Row2) = -1.7E+308) AndAlso _
                (Not Fit.ResidRaw(Row2) = -1.7E+308) Then

                ComputeStatistics(Fit.XRaw(Row2), 50.0, Fit, XHat, YHat, Se)
                DF = -1.7E+308
                ResidSng = -1.7E+308
                ' DF and ResidSng start as missing. They stay missing when the observation or
                ' fitted value is missing or Se is not positive, which also prevents division by
                ' zero.
                If (Not Fit.YTran(Row2) = -1.7E+308) And (Not YHat = -1.7E+308) Then

                    DF = Fit.YTran(Row2) - YHat
                    If (Not DF = -1.7E+308) And (Se > 0) Then ResidSng = DF / Se
                End If

                XPRow = XPRow + 1
                With XP(XPRow)
                    .X = Fit.XRaw(Row2)
                    .Y = ResidSng
                    .Group = 1
                    .F = 1.0
                    .W = 1.0
                    ' Row and Text keep the original observation number, so skipped rows do not
                    ' renumber the plotted points.
                    .Row = Row2
                    .Text = Row2.ToString
                End With
            End If
        Next Row2
        Inp.NumRows = XPRow
        Inp.OutMsg = StringTable.ReadString(1106288)
        ChartHelpers.PollForCancel()

        ' Polling for cancel on both sides of the dialog lets a user stop the report before and
        ' after the plot is drawn.
        PlotRenderer3.ShowScatterPlotDialog(Inp, XP, Fit.Wmf(Fit.IdWmf).NumPlots, Fit.Wmf(Fit.IdWmf).WmfName, _panelObjects(VarPt).V(0), _panelForm)

        ChartHelpers.PollForCancel()

BYE:

    End Sub

    ''' <summary>
    ''' Plots the stored transformed residuals against transformed X, gated by
    ''' Fit.ShowResidPlotTrans. Unlike the raw plot, it uses ResidTran as is, with no standardizing.
    ''' </summary>
    Private Sub PlotTransformedResiduals(ByVal VarPt As Integer, ByVal Row As Integer, ByRef Fit As RegressionModule.CFitType)

        Dim I As Integer
        Dim Inp As LegendStructures.SpInParmsType
        Dim XP() As LegendStructures.PlotArrayType
        Dim XPRow As Integer

        '== Scatter Plot of Residuals VS. Transformed X values.

        If (Fit.ShowResidPlotTrans = 0) Then GoTo BYE

        Inp.EditInteractive = CInt(_panelObjects(Row).V(0))
        Inp.VariableLabels = Fit.VariableNames
        Inp.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        Inp.Overlay = 0
        Inp.PlotSubType = _panelObjects(VarPt).PlotSubType
        Inp.ShowRadiusPct = _panelObjects(VarPt).ShowRadiusPct
        Inp.ShowNoInt = _panelObjects(VarPt).ShowNoInt
        Inp.ShowAlpha = _panelObjects(VarPt).ShowAlpha
        Inp.NumGroups = 1
        ReDim Inp.GroupName(Inp.NumGroups)
        Inp.NumRows = Fit.FPT.NumObs

        Inp.DontChangeModel = 1

        Inp.Labels.LabelX = Fit.FPT.LabTranX
        Inp.Labels.LabelY = StringTable.ReadString(566612) & Fit.FPT.LabTranY
        Inp.Labels.XVar = Inp.Labels.LabelX
        Inp.Labels.YVar = Inp.Labels.LabelY
        Inp.Labels.LabelM = StringTable.ReadString(1106074) & _modelName & StringTable.ReadString(566560) & Fit.FPT.Mdl0
        Inp.Labels.TextLabel1 = ""
        Inp.Labels.TextLabel2 = ""
        Inp.Labels.GroupLabel = ""
        Inp.Labels.GroupValue = ""
        Inp.GroupName(1) = ""

        Inp.Labels.LabelT = Inp.Labels.LabelY & StringTable.ReadString(536181) & Inp.Labels.LabelX

        ' Variable info is loaded for the X variable only when XTransNo is 6; otherwise index 0 is
        ' passed.
        Dim iX As Integer = If(Fit.FPT.XTransNo = 6, Fit.XVar, 0)
        Inp.Labels.LoadVariableInfo(iX, 0, 0)


        ReDim XP(Inp.NumRows)
        XPRow = 0
        For I = 1 To Fit.FPT.NumObs

            ' A point is added only when both coordinates are present, so XPRow counts plotted
            ' points, not observations.
            If (Not Fit.XTran(I) = -1.7E+308) AndAlso _
                (Not Fit.ResidTran(I) = -1.7E+308) Then

                XPRow = XPRow + 1
                With XP(XPRow)
                    .X = Fit.XTran(I)
                    .Y = Fit.ResidTran(I)
                    .Group = 1
                    .F = 1.0
                    .W = 1.0
                    .Row = I
                    .Text = I.ToString
                End With
            End If
        Next I
        Inp.NumRows = XPRow
        Inp.OutMsg = StringTable.ReadString(956199)
        ChartHelpers.PollForCancel()

        PlotRenderer3.ShowScatterPlotDialog(Inp, XP, Fit.Wmf(Fit.IdWmf).NumPlots, Fit.Wmf(Fit.IdWmf).WmfName, _panelObjects(VarPt).V(0), _panelForm)

        ChartHelpers.PollForCancel()
BYE:

    End Sub

    ''' <summary>
    ''' Builds a probability plot of standardized residuals, skipped when panel switch 91 is zero.
    ''' It also sets DataType and InSp.Offset on Fit.FPT and leaves them changed.
    ''' </summary>
    Private Sub PlotResidualDistribution(ByVal XVarPt As Integer, ByVal YVarPt As Integer, ByRef Fit As RegressionModule.CFitType)

        Dim I As Integer
        Dim XVarNo As Integer
        Dim YVarSngRes() As Double
        Dim Ctr As Integer
        Dim XHat As Double
        Dim YHat As Double
        Dim Se As Double

        '== Probability plot of standardized residuals.

        If (_panelObjects(91).V(0) = 0) Then GoTo BYE

        Fit.FPT.DataType = 1
        Fit.FPT.InSp.Offset = 60
        ' YVarSngRes is packed from index 1 with only the residuals that could be standardized.
        ' Ctr is their count, so gaps from missing rows never reach the sort or the plot.
        ReDim YVarSngRes(Fit.FPT.NumObs)
        Ctr = 0
        For I = 1 To Fit.FPT.NumObs
            If Not Fit.XRaw(I) = -1.7E+308 AndAlso Not Fit.ResidRaw(I) = -1.7E+308 Then
                ComputeStatistics(Fit.XRaw(I), 50.0, Fit, XHat, YHat, Se)
                Dim YH As Double = -1.7E+308
                Dim ResidSng As Double = -1.7E+308
                If (Not Fit.YTran(I) = -1.7E+308) And (Not YHat = -1.7E+308) Then
                    YH = Fit.YTran(I) - YHat

                    If (Not YH = -1.7E+308) And (Se > 0) Then
                        ResidSng = YH / Se
                        Ctr += 1
                        YVarSngRes(Ctr) = ResidSng
                    End If
                End If
            End If
        Next I

        ' FPT.YVar is temporarily replaced by Fit.YVar for the plot call and restored afterwards.
        ' Any early exit placed between these lines would leave it changed.
        XVarNo = Fit.FPT.YVar
        Fit.FPT.YVar = Fit.YVar

        ' Only the first Ctr entries are sorted. The probability plot relies on this ascending
        ' order.
        ArraySorter.SortLeadingDoubles(Ctr, YVarSngRes)
        ChartHelpers.PollForCancel()
        ' With no usable residuals, the plot is skipped rather than drawn empty.
        If Ctr > 0 Then
            PlotRenderer2.ShowProbPlot(_panelObjects(XVarPt), _panelObjects(YVarPt), Fit.VariableNames, Fit.Wmf(Fit.IdWmf).NumPlots, Fit.Wmf(Fit.IdWmf).WmfName, Ctr, YVarSngRes, StringTable.ReadString(1106263) & Fit.FPT.LabTranY, _panelForm, 1, 0.0, 0)
        End If

        ChartHelpers.PollForCancel()
        Fit.FPT.YVar = XVarNo

BYE:
    End Sub

    ''' <summary>
    ''' Resets the document and fills its title block: a fixed title plus two label and value pairs
    ''' holding the Y and X labels of the fit.
    ''' </summary>
    Private Sub SetPlotTitles(ByRef Fit As RegressionModule.CFitType)

        AutoReportModule.ResetDocumentState(_document)
        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
        _document.Ptt.Title = StringTable.ReadString(1106323)
        _document.Ptt.Line1a = StringTable.ReadString(306735)
        _document.Ptt.Line1b = Fit.FPT.LabY
        _document.Ptt.Line2a = StringTable.ReadString(306732)
        _document.Ptt.Line2b = Fit.FPT.LabX
        _document.FirstSectionTitle = 1

    End Sub

    ''' <summary>
    ''' Builds ProcFit as a secondary data set whose Y is the absolute transformed residual of Fit
    ''' times Fit.ScaleFactor, paired with the same X values. Rows hidden by the filter become fully
    ''' missing. Cnt returns 0 when the data can be fitted, or a code for a degenerate case.
    ''' </summary>
    Private Sub PrepareFitData(ByRef Fit As RegressionModule.CFitType, ByRef ProcFit As RegressionModule.CFitType, ByRef Cnt As Integer)

        Cnt = 0

        '== Allocate memory so the resids can be transformed
        If ProcFit.FPT.MaxPower > 1 Then
            ' XPwr(I, Row) will hold XTran to the power I. When MaxPower is 1 or less, a minimal
            ' array is allocated because no powers are stored.
            ReDim ProcFit.XPwr(ProcFit.FPT.MaxPower, ProcFit.FPT.NumObs)

        Else
            ReDim ProcFit.XPwr(1, 0)
        End If
        ' These arrays are sized from ProcFit's own NumObs before it is set to Fit's count below.
        ' ProcFit.FPT.NumObs must therefore already be at least Fit.FPT.NumObs, or indexing fails.
        ReDim ProcFit.ResidTran(ProcFit.FPT.NumObs)
        ReDim ProcFit.PredVal(ProcFit.FPT.NumObs)
        ReDim ProcFit.ResidRaw(ProcFit.FPT.NumObs)
        ReDim ProcFit.XTran(ProcFit.FPT.NumObs)
        ReDim ProcFit.YTran(ProcFit.FPT.NumObs)
        ReDim ProcFit.XRaw(ProcFit.FPT.NumObs)
        ReDim ProcFit.YRaw(ProcFit.FPT.NumObs)
        ' Each minimum starts at +1.7E+308 and each maximum at -1.7E+308, so the first non-missing
        ' row sets both.
        ProcFit.FPT.YRawMin = 1.7E+308
        ProcFit.FPT.YRawMax = -1.7E+308
        ProcFit.FPT.XRawMin = 1.7E+308
        ProcFit.FPT.XRawMax = -1.7E+308
        ProcFit.FPT.YTranMin = 1.7E+308
        ProcFit.FPT.YTranMax = -1.7E+308
        ProcFit.FPT.XTranMin = 1.7E+308
        ProcFit.FPT.XTranMax = -1.7E+308

        Dim NumNonMiss As Integer = 0
        ProcFit.FPT.NumObs = Fit.FPT.NumObs
        Dim Row As Integer
        For Row = 1 To ProcFit.FPT.NumObs
            If FilterEvaluator.CanShowRow(Row, True) Then

                ProcFit.XRaw(Row) = Fit.XRaw(Row)
                ProcFit.XTran(Row) = Fit.XTran(Row)

                If (Not ProcFit.XTran(Row) = -1.7E+308) AndAlso (ProcFit.FPT.MaxPower > 1) Then
                    Dim V As Double = ProcFit.XTran(Row)
                    ' Powers are built by repeated multiplication. For XTran = 3 and MaxPower = 3:
                    ' XPwr(2) = 9 and XPwr(3) = 27.
                    For I As Integer = 2 To ProcFit.FPT.MaxPower
                        V *= ProcFit.XTran(Row)
                        ProcFit.XPwr(I, Row) = V
                    Next I
                End If

                If (Not Fit.ResidTran(Row) = -1.7E+308) Then

                    ' Taking the absolute value of the residual turns the data into a spread
                    ' measure. For example, a residual of -0.4 with ScaleFactor 2 gives Y = 0.8.
                    ProcFit.YRaw(Row) = System.Math.Abs(Fit.ResidTran(Row)) * Fit.ScaleFactor
                    ProcFit.YTran(Row) = System.Math.Abs(Fit.ResidTran(Row)) * Fit.ScaleFactor

                Else
                    ProcFit.YRaw(Row) = -1.7E+308
                    ProcFit.YTran(Row) = -1.7E+308
                End If
                If ProcFit.YTran(Row) <> -1.7E+308 Then
                    ' Only rows with both Y and X present count toward NumNonMiss and the ranges,
                    ' so the min and max come from complete pairs only.
                    If Not ProcFit.XTran(Row) = -1.7E+308 Then
                        NumNonMiss = NumNonMiss + 1
                        If ProcFit.YRaw(Row) < ProcFit.FPT.YRawMin Then ProcFit.FPT.YRawMin = ProcFit.YRaw(Row)
                        If ProcFit.YRaw(Row) > ProcFit.FPT.YRawMax Then ProcFit.FPT.YRawMax = ProcFit.YRaw(Row)
                        If ProcFit.XRaw(Row) < ProcFit.FPT.XRawMin Then ProcFit.FPT.XRawMin = ProcFit.XRaw(Row)
                        If ProcFit.XRaw(Row) > ProcFit.FPT.XRawMax Then ProcFit.FPT.XRawMax = ProcFit.XRaw(Row)

                        If ProcFit.YTran(Row) < ProcFit.FPT.YTranMin Then ProcFit.FPT.YTranMin = ProcFit.YTran(Row)
                        If ProcFit.YTran(Row) > ProcFit.FPT.YTranMax Then ProcFit.FPT.YTranMax = ProcFit.YTran(Row)
                        If ProcFit.XTran(Row) < ProcFit.FPT.XTranMin Then ProcFit.FPT.XTranMin = ProcFit.XTran(Row)
                        If ProcFit.XTran(Row) > ProcFit.FPT.XTranMax Then ProcFit.FPT.XTranMax = ProcFit.XTran(Row)

                    End If
                End If
            Else
                ProcFit.YRaw(Row) = -1.7E+308
                ProcFit.YTran(Row) = -1.7E+308
                ProcFit.XRaw(Row) = -1.7E+308
                ProcFit.XTran(Row) = -1.7E+308
            End If
        Next Row

        ChartHelpers.PollForCancel()

        '== Check for constant variability in Y and X.
        If (ProcFit.FPT.XTranMax = ProcFit.FPT.XTranMin) Then
            Cnt = 49
        ElseIf (ProcFit.FPT.YTranMax = ProcFit.FPT.YTranMin) Then
            Cnt = 50
        ElseIf (NumNonMiss = 0) Then
            Cnt = 51
        End If


    End Sub

    ''' <summary>
    ''' Sets YYHat for Fit.Row, or the missing marker when X is missing there.
    ''' </summary>
    Private Sub ComputeFittedAtRow(ByRef Fit As RegressionModule.CFitType)

        If (Fit.XTran(Fit.Row) = -1.7E+308) Then
            Fit.YYHat = -1.7E+308
        Else
            ComputeYHatAtRow(Fit)
        End If
    End Sub

    ''' <summary>
    ''' Computes the fitted value and residuals for Fit.Row. ResidTran is observed minus fitted on
    ''' the transformed scale. ResidRaw is the back-transformed fitted value minus the
    ''' back-transformed observation. When X is missing, it returns early and PredVal is not
    ''' written.
    ''' </summary>
    Private Sub ComputeResidualAtRow(ByRef Fit As RegressionModule.CFitType)

        Dim Code1 As Integer = 0
        If Fit.XTran(Fit.Row) = -1.7E+308 Then Code1 = 1
        If (Code1 = 1) Then
            Fit.YYHat = -1.7E+308
            Fit.ResidVal = -1.7E+308
            Fit.ResidTran(Fit.Row) = -1.7E+308
            Fit.ResidRaw(Fit.Row) = -1.7E+308
            Fit.YRaw(Fit.Row) = -1.7E+308
            Exit Sub
        End If
        ComputeYHatAtRow(Fit)
        Dim YHat As Double
        If Fit.YTran(Fit.Row) = -1.7E+308 Or Fit.YYHat = -1.7E+308 Then
            Fit.ResidVal = -1.7E+308
            Fit.ResidRaw(Fit.Row) = -1.7E+308
            Fit.ResidTran(Fit.Row) = -1.7E+308
            YHat = -1.7E+308
            GoTo 3335
        End If
        Fit.ResidVal = Fit.YTran(Fit.Row) - Fit.YYHat
        Fit.ResidTran(Fit.Row) = Fit.ResidVal
        ' YHat here is the fitted value on the original scale. If the back-transform fails,
        ' ResidRaw stays missing and PredVal receives the missing marker.
        YHat = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Fit.YYHat)
        Fit.ResidRaw(Fit.Row) = -1.7E+308
        If (YHat = -1.7E+308) Then GoTo 3335
        Fit.ResidRaw(Fit.Row) = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Fit.YTran(Fit.Row))
        If Fit.ResidRaw(Fit.Row) <> -1.7E+308 Then
            Fit.ResidRaw(Fit.Row) = YHat - Fit.ResidRaw(Fit.Row)
        End If
3335:
        ' PredVal is written only while StorePred is 1, which ComputeResidualSummary sets during
        ' its loop.
        If (Fit.StorePred = 1) Then
            Fit.PredVal(Fit.Row) = YHat
        End If

    End Sub

    ''' <summary>
    ''' Evaluates a rational model at Fit.Row: Numer = Beta(1) plus terms whose index J is at most
    ''' InnNumerLimit, and Denom = 1 plus the remaining terms. For example, with Beta = (2, 3, 0.5),
    ''' a numerator term X = 4 and a denominator term X = 2: Numer = 14, Denom = 2, YYHat = 7.
    ''' </summary>
    Private Sub ComputeYHatAtRow(ByRef Fit As RegressionModule.CFitType)

        Dim S As Integer
        Dim Denom As Double
        Dim Numer As Double
        Dim I As Integer

        Numer = Fit.FPT.Beta(1)
        Denom = 1.0
        S = 0
        For I = 2 To Fit.FPT.NumParms
            Dim Row As Integer = I - 1
            Dim J As Integer = Fit.FPT.Model1(Row)
            Dim X As Double = CurveModels.TransformValue(Fit.FPT.Inn(J), Fit.XTran(Fit.Row), Fit.FPT.Add(J), Fit.FPT.Mult(J))
            If (Not X = -1.7E+308) Then
                If (J <= Fit.FPT.InnNumerLimit) Then
                    Numer = Numer + X * Fit.FPT.Beta(I)
                Else
                    Denom = Denom + X * Fit.FPT.Beta(I)
                End If
            Else
                S = 1
            End If
        Next I

        ' Any single missing term makes the whole prediction missing. A zero denominator does as
        ' well, which avoids division by zero.
        If (S = 1) Then
            Fit.YYHat = -1.7E+308
        Else
            If (System.Math.Abs(Denom) > 0.0) Then
                Fit.YYHat = Numer / Denom
            Else
                Fit.YYHat = -1.7E+308
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the back-transformed fitted value into storage item 1 and the raw residual into item
    ''' 2 for each observation. Nothing is written if settings loading reported an error or storage
    ''' is inactive.
    ''' </summary>
    Private Sub OutputResidualsToReport(ByRef Fit As RegressionModule.CFitType)

        LoadProcessSettings(Fit)
        If Fit.FormError <> "" Then Exit Sub
        If Not GlobalSettings.CurrentProcDataStorage.Active Then Exit Sub

        For Fit.Row1 = 1 To Fit.FPT.NumObs
            ' ComputePredictionInterval updates YYHat and ResidSng for Row1 as side effects. These
            ' two fields are what get stored here.
            ComputePredictionInterval(Fit)
            If GlobalSettings.CurrentProcDataStorage.ItemIsActive(1) Then
                ProcDataHelpers.StoreDouble(Fit.YYHat, Fit.Row1, 1, 0)
            End If
            If GlobalSettings.CurrentProcDataStorage.ItemIsActive(2) Then
                ProcDataHelpers.StoreDouble(Fit.ResidSng, Fit.Row1, 2, 0)
            End If
        Next Fit.Row1

    End Sub

    ''' <summary>
    ''' Initializes process-data storage with this report's fixed panel indices and the panel
    ''' objects. Any error is copied into Fit.FormError for the caller to check.
    ''' </summary>
    Private Sub LoadProcessSettings(ByRef Fit As RegressionModule.CFitType)

        With GlobalSettings.CurrentProcDataStorage
            .InitializeStorage(New Integer() {168, 169}, Nothing, 1, "", "", 170, 171, 172, 173, 174, 175, 176, 177, Nothing, Nothing, Nothing, _panelObjects, "")
        End With
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then
            Fit.FormError = GlobalSettings.CurrentProcDataStorage.FormError
        End If

    End Sub

    ''' <summary>
    ''' Uses index 0 of XTran and XPwr as a scratch row: the value at Row1 is copied there and
    ''' Fit.Row is set to 0, so later helpers evaluate at that point without touching the row's own
    ''' data.
    ''' </summary>
    Private Sub ComputePredictionInterval(ByRef Fit As RegressionModule.CFitType)

        Dim YRawVal As Double = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Fit.YTran(Fit.Row1))
        If Fit.XTran(Fit.Row1) <> -1.7E+308 Then
            Fit.Row = 0
            Fit.XTran(0) = Fit.XTran(Fit.Row1)
            Dim V As Double = Fit.XTran(Fit.Row)
            Dim I As Integer
            Dim HalfWidth As Double
            For I = 2 To Fit.FPT.MaxPower
                V *= Fit.XTran(Fit.Row)
                Fit.XPwr(I, Fit.Row) = V
            Next I
            ComputeStdErrorOfFit(Fit)
            Fit.YYHat = Fit.Yhat0
            If Fit.YYHat <> -1.7E+308 Then
                ' The interval is fitted value plus or minus TV times the standard error of the
                ' fit on the transformed scale. Both ends are then back-transformed.
                HalfWidth = Fit.FPT.TV * Fit.SdErrYhat
                Fit.UCL = Fit.YYHat + HalfWidth
                Fit.LCL = Fit.YYHat - HalfWidth
                Fit.YYHat = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Fit.YYHat)
                Fit.LCL = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Fit.LCL)
                Fit.UCL = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Fit.UCL)
                ' A decreasing back-transform reverses the ends of the interval, so they are
                ' swapped to keep LCL at or below UCL.
                If Fit.UCL < Fit.LCL Then
                    SpecialFunctions.Swap(Fit.UCL, Fit.LCL)
                End If
                ' ResidSng is observed minus fitted on the original scale, the opposite sign to
                ' ResidRaw in ComputeResidualAtRow.
                If (Not YRawVal = -1.7E+308) And (Not Fit.YYHat = -1.7E+308) Then
                    Fit.ResidSng = YRawVal - Fit.YYHat
                Else
                    Fit.ResidSng = -1.7E+308
                End If
            Else
                Fit.ResidSng = -1.7E+308
                Fit.UCL = -1.7E+308
                Fit.LCL = -1.7E+308
            End If
        Else
            Fit.UCL = -1.7E+308
            Fit.LCL = -1.7E+308
            Fit.ResidSng = -1.7E+308
            Fit.YYHat = -1.7E+308
        End If

    End Sub

    ''' <summary>
    ''' Estimates the standard error at Fit.Row by the delta method. A forward-difference gradient
    ''' of YYHat with respect to each free parameter gives SdErr * sqrt(1 + g' CorrInv g).
    ''' </summary>
    Private Sub ComputeStdErrorOfFit(ByRef Fit As RegressionModule.CFitType)

        If Fit.FPT.NumParms > 0 Then
            Dim SumSq As Double
            Dim P As Integer
            Dim StepSize As Double
            Dim BetaSave As Double
            Dim M As Integer
            Dim N As Integer

            For P = 1 To Fit.FPT.NumParms
                Fit.FPT.Gradient(P) = 0.0
                ' Parameters with FixedBound of 0 keep a zero gradient and add nothing to the
                ' variance.
                If Fit.FPT.FixedBound(P) <> 0.0 Then
                    ComputeFittedAtRow(Fit)
                    Fit.Yhat0 = Fit.YYHat
                    If Fit.Yhat0 <> -1.7E+308 Then
                        BetaSave = Fit.FPT.Beta(P)
                        ' The step is relative to the size of the parameter. With DerivStep 0.001
                        ' and Beta 2, the step is 0.001 * 2.001 = 0.002001.
                        StepSize = Fit.FPT.DerivStep * (System.Math.Abs(BetaSave) + Fit.FPT.DerivStep)
                        Fit.FPT.Beta(P) = Fit.FPT.Beta(P) + StepSize
                        ComputeFittedAtRow(Fit)
                        If Fit.YYHat <> -1.7E+308 Then
                            Fit.FPT.Gradient(P) = (Fit.YYHat - Fit.Yhat0) / StepSize
                        End If
                        ' Beta is restored after each probe, so later parameters and callers see
                        ' the original coefficients.
                        Fit.FPT.Beta(P) = BetaSave
                    End If
                End If
            Next P

            ' Starting the sum at 1 adds the residual variance of a new observation to the
            ' variance of the fitted mean.
            SumSq = 1.0
            For M = 1 To Fit.FPT.NumParms
                For N = 1 To Fit.FPT.NumParms
                    SumSq += Fit.FPT.Gradient(N) * Fit.FPT.Gradient(M) * Fit.FPT.CorrInv(M, N)
                Next N
            Next M
            Fit.SdErrYhat = Fit.FPT.SdErr * System.Math.Sqrt(SumSq)
        Else
            ComputeFittedAtRow(Fit)
            Fit.Yhat0 = Fit.YYHat
            Fit.SdErrYhat = Fit.FPT.SdErr
        End If

    End Sub

    ''' <summary>
    ''' Computes residuals for all rows, storing predictions along the way, then sums squared
    ''' residuals and squared transformed Y over the rows whose residual exists. CtotalSS is
    ''' computed only when at least one such row exists.
    ''' </summary>
    Private Sub ComputeResidualSummary(ByRef Fit As RegressionModule.CFitType)

        '== Sum of squared residuals and total sum of squares for the transformed data.

        Fit.FPT.SSError = 0.0
        Fit.FPT.CantCompute = 0

        Fit.FPT.NumNmObs = 0
        Fit.TotalSS = 0.0
        Dim SumY As Double = 0.0

        Fit.StorePred = 1


        For Fit.Row = 1 To Fit.FPT.NumObs

            ' Polling every 50 rows keeps long fits cancellable without polling on every row.
            If (Fit.Row Mod 50 = 0) Then ChartHelpers.PollForCancel()

            ComputeResidualAtRow(Fit)

            If (Fit.ResidVal = -1.7E+308) Then Continue For

            Fit.FPT.NumNmObs = Fit.FPT.NumNmObs + 1
            Fit.FPT.SSError = Fit.FPT.SSError + (Fit.ResidVal * Fit.ResidVal)
            SumY += Fit.YTran(Fit.Row)
            Fit.TotalSS = Fit.TotalSS + (Fit.YTran(Fit.Row) * Fit.YTran(Fit.Row))

        Next Fit.Row
        Fit.StorePred = 0
        If (Fit.FPT.NumNmObs > 0) Then

            ' Corrected total sum of squares, computed as sum of squares minus (sum)^2 / n. For Y
            ' = 1, 2, 3: 14 - 36 / 3 = 2.
            Fit.FPT.CtotalSS = Fit.TotalSS - ((SumY * SumY) / Fit.FPT.NumNmObs)
        End If

    End Sub

End Class
End Namespace
