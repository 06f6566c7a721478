' Builds residual plots and residual statistics for a fitted curve model held in a
' RegressionModule.CFitType record, where -1.7E+308 marks a missing value in every array and
' result. CopyFitData fills a working fit whose Y values are the absolute, scaled transformed
' residuals of another fit. ComputeResidualSumOfSquares walks every row through
' ComputeRowResidual, and ComputeConfidenceBounds calls ComputeStandardErrorOfFit; all of these
' evaluate the model through ComputeModelFit. The plot methods gather the rows that have values
' and pass them to the scatter or probability plot renderers. These methods share the Fit.Row and
' Fit.Row1 cursors, the _panelObjects settings and the form fields, so they depend on who sets
' those cursors first.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class FitReportWriter2

#Region "Methods"

#Region "Private functions"

    ''' <summary>
    ''' Plots each row's transformed residual divided by the third output of ComputeRatios against
    ''' raw X. The plot is drawn only when panel object 90 is switched on.
    ''' </summary>
    Private Sub AddTransformedResidualPlot(ByVal PanelNo As Integer, ByVal PanelNoE As Integer, ByRef Fit As RegressionModule.CFitType)

        ' Define Variables
        Dim Temp As Double
        Dim Elev As Double
        Dim YPred As Double
        Dim NumPoints As Integer
        Dim Row As Integer
        Dim PlotArray() As LegendStructures.PlotArrayType
        Dim Sp As LegendStructures.SpInParmsType
        ' END Variables
        If _panelObjects(90).V(0) <> 0 Then
            Sp.EditInteractive = CInt(_panelObjects(PanelNoE).V(0))
            Sp.VariableLabels = Fit.VariableNames
            Sp.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
            Sp.Overlay = 0
            Sp.PlotSubType = _panelObjects(PanelNo).PlotSubType
            Sp.ShowRadiusPct = _panelObjects(PanelNo).ShowRadiusPct
            Sp.ShowNoInt = _panelObjects(PanelNo).ShowNoInt
            Sp.ShowAlpha = _panelObjects(PanelNo).ShowAlpha
            Sp.NumGroups = 1
            ReDim Sp.GroupName(Sp.NumGroups)
            Sp.NumRows = Fit.FPT.NumObs
            Sp.DontChangeModel = 1
            Sp.Labels.LabelX = Fit.FPT.LabX
            Sp.Labels.LabelY = StringTable.ReadString(1106263) & Fit.FPT.LabTranY
            Sp.Labels.LabelT = Sp.Labels.LabelY & StringTable.ReadString(536181) & Sp.Labels.LabelX
            Sp.Labels.LabelM = StringTable.ReadString(1106074) & _errorText & StringTable.ReadString(566560) & Fit.FPT.Mdl0
            Sp.Labels.TextLabel1 = ""
            Sp.Labels.TextLabel2 = ""
            Sp.Labels.XVar = Sp.Labels.LabelX
            Sp.Labels.YVar = Sp.Labels.LabelY
            Sp.Labels.GroupLabel = ""
            Sp.Labels.GroupValue = ""
            Sp.GroupName(1) = ""
            Sp.Labels.LoadVariableInfo(Fit.XVar, 0, 0)
            ' Points are stored from index 1, so slot 0 stays unused and the array needs NumObs +
            ' 1 slots.
            ReDim PlotArray(Sp.NumRows)
            NumPoints = 0
            For Row = 1 To Fit.FPT.NumObs
                ' A row that passes this check is always plotted, even when its Y below stays at
                ' the missing marker because the prediction is missing or the divisor is not
                ' positive.
                If Fit.XRaw(Row) <> -1.7E+308 AndAlso Fit.ResidRaw(Row) <> -1.7E+308 Then
                    ' The second output of ComputeRatios is taken away from the transformed Y, and
                    ' the third is used as the divisor. For example, YTran 5, YPred 3 and Temp 0.5
                    ' give a plotted Y of 4.
                    ComputeRatios(Fit.XRaw(Row), 50, Fit, Elev, YPred, Temp)
                    Dim PlotVal As Double = -1.7E+308
                    Dim Gas As Double = -1.7E+308
                    If Fit.YTran(Row) <> -1.7E+308 And YPred <> -1.7E+308 Then
                        PlotVal = Fit.YTran(Row) - YPred
                        If PlotVal <> -1.7E+308 And Temp > 0 Then
                            Gas = PlotVal / Temp
                        End If
                    End If
                    NumPoints = NumPoints + 1
                    With PlotArray(NumPoints)
                        .X = Fit.XRaw(Row)
                        .Y = Gas
                        .Group = 1
                        .F = 1
                        .W = 1
                        .Row = Row
                        .Text = Row.ToString
                    End With
                End If
            Next Row
            ' NumRows is reset to the number of points actually filled, so the renderer ignores
            ' the unused tail of PlotArray.
            Sp.NumRows = NumPoints
            Sp.OutMsg = StringTable.ReadString(1106288)
            ChartHelpers.PollForCancel()
            PlotRenderer3.ShowScatterPlotDialog(Sp, PlotArray, Fit.Wmf(Fit.IdWmf).NumPlots, Fit.Wmf(Fit.IdWmf).WmfName, _panelObjects(PanelNo).V(0), _panelForm)
            ChartHelpers.PollForCancel()
        End If

    End Sub

    ''' <summary>
    ''' Plots the stored transformed residuals against transformed X, for the rows whose raw X and
    ''' raw residual both exist. It returns at once when the fit's ShowResidPlotTrans flag is zero.
    ''' </summary>
    Private Sub ShowTransformedResidualPlot(ByVal PanelNo As Integer, ByVal PanelNoE As Integer, ByRef Fit As RegressionModule.CFitType)

        ' Define Variables
        Dim NumPoints As Integer
        Dim Sp As LegendStructures.SpInParmsType
        ' END Variables
        If Fit.ShowResidPlotTrans = 0 Then Exit Sub
        Sp.EditInteractive = CInt(_panelObjects(PanelNoE).V(0))
        Sp.VariableLabels = Fit.VariableNames
        Sp.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        Sp.Overlay = 0
        Sp.PlotSubType = _panelObjects(PanelNo).PlotSubType
        Sp.ShowRadiusPct = _panelObjects(PanelNo).ShowRadiusPct
        Sp.ShowNoInt = _panelObjects(PanelNo).ShowNoInt
        Sp.ShowAlpha = _panelObjects(PanelNo).ShowAlpha
        Sp.NumGroups = 1
        ReDim Sp.GroupName(Sp.NumGroups)
        Sp.NumRows = Fit.FPT.NumObs
        Sp.DontChangeModel = 1
        Sp.Labels.LabelX = Fit.FPT.LabTranX
        Sp.Labels.LabelY = StringTable.ReadString(566612) & Fit.FPT.LabTranY
        Sp.Labels.XVar = Sp.Labels.LabelX
        Sp.Labels.YVar = Sp.Labels.LabelY
        Sp.Labels.LabelM = StringTable.ReadString(1106074) & _errorText & StringTable.ReadString(566560) & Fit.FPT.Mdl0
        Sp.Labels.TextLabel1 = ""
        Sp.Labels.TextLabel2 = ""
        Sp.Labels.GroupLabel = ""
        Sp.Labels.GroupValue = ""
        Sp.GroupName(1) = ""
        Sp.Labels.LabelT = Sp.Labels.LabelY & StringTable.ReadString(536181) & Sp.Labels.LabelX
        Dim XVarNo As Integer = 0
        ' Variable information is loaded for the fit's X variable only when the X transform number
        ' is 6; otherwise variable 0 is passed.
        If Fit.FPT.XTransNo = 6 Then XVarNo = Fit.XVar
        Sp.Labels.LoadVariableInfo(XVarNo, 0, 0)
        Dim PlotArray() As LegendStructures.PlotArrayType
        ReDim PlotArray(Sp.NumRows)
        NumPoints = 0
        For Row As Integer = 1 To Fit.FPT.NumObs
            If Fit.XRaw(Row) <> -1.7E+308 AndAlso Fit.ResidRaw(Row) <> -1.7E+308 Then
                NumPoints = NumPoints + 1
                With PlotArray(NumPoints)
                    .X = Fit.XTran(Row)
                    .Y = Fit.ResidTran(Row)
                    .Group = 1
                    .F = 1
                    .W = 1
                    .Row = Row
                    .Text = Row.ToString
                End With
            End If
        Next Row
        Sp.NumRows = NumPoints
        Sp.OutMsg = StringTable.ReadString(956199)
        ChartHelpers.PollForCancel()
        PlotRenderer3.ShowScatterPlotDialog(Sp, PlotArray, Fit.Wmf(Fit.IdWmf).NumPlots, Fit.Wmf(Fit.IdWmf).WmfName, _panelObjects(PanelNo).V(0), _panelForm)
        ChartHelpers.PollForCancel()

    End Sub

    ''' <summary>
    ''' Builds a probability plot of the same scaled transformed residuals that
    ''' AddTransformedResidualPlot draws. Here a row counts only when its scaled value could be
    ''' computed, so there are no missing markers in Y. It returns when panel object 91 is off.
    ''' </summary>
    Private Sub ShowResidualDistributionPlot(ByVal PanelNo As Integer, ByVal PanelNoE As Integer, ByRef Fit As RegressionModule.CFitType)

        ' Define Variables
        Dim NumPoints As Integer
        Dim Temp As Double
        Dim Elev As Double
        Dim YPred As Double
        Dim Row As Integer
        ' END Variables
        If _panelObjects(91).V(0) = 0 Then Exit Sub
        ' These two settings are written into the caller's fit record because it is passed ByRef,
        ' and they are not restored afterwards.
        Fit.FPT.DataType = 1
        Fit.FPT.InSp.Offset = 60
        Dim Y(Fit.FPT.NumObs) As Double
        NumPoints = 0
        For Row = 1 To Fit.FPT.NumObs
            If Fit.XRaw(Row) <> -1.7E+308 AndAlso Fit.ResidRaw(Row) <> -1.7E+308 Then
                ComputeRatios(Fit.XRaw(Row), 50, Fit, Elev, YPred, Temp)
                Dim Temp1 As Double = -1.7E+308
                Dim Gas As Double = -1.7E+308
                If Fit.YTran(Row) <> -1.7E+308 And YPred <> -1.7E+308 Then
                    Temp1 = Fit.YTran(Row) - YPred
                    If Temp1 <> -1.7E+308 And Temp > 0 Then
                        Gas = Temp1 / Temp
                        NumPoints = NumPoints + 1
                        Y(NumPoints) = Gas
                    End If
                End If
            End If
        Next Row
        ' The report's YVar is swapped for the fit's own YVar while the plot is drawn, and the
        ' saved value is written back once rendering returns.
        Dim YVar As Integer = Fit.FPT.YVar
        Fit.FPT.YVar = Fit.YVar
        ArraySorter.SortLeadingDoubles(NumPoints, Y)
        ChartHelpers.PollForCancel()
        ' When no row produced a value, the probability plot is skipped, but the cancel polls and
        ' the YVar restore still run.
        If NumPoints > 0 Then PlotRenderer2.ShowProbPlot(_panelObjects(PanelNo), _panelObjects(PanelNoE), Fit.VariableNames, Fit.Wmf(Fit.IdWmf).NumPlots, Fit.Wmf(Fit.IdWmf).WmfName, NumPoints, Y, StringTable.ReadString(1106263) & Fit.FPT.LabTranY, _panelForm, 1, 0, 0)
        ChartHelpers.PollForCancel()
        Fit.FPT.YVar = YVar

    End Sub

    ''' <summary>
    ''' Resets the shared hypothesis document state, then sets the report title and two label lines
    ''' that name the Y and X variables of the fit.
    ''' </summary>
    Private Sub SetPlotTitles(ByRef Fit As RegressionModule.CFitType)

        AutoReportModule.ResetDocumentState(_hypothesisType)
        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
        _hypothesisType.Ptt.Title = StringTable.ReadString(1106323)
        _hypothesisType.Ptt.Line1a = StringTable.ReadString(306735)
        _hypothesisType.Ptt.Line1b = Fit.FPT.LabY
        _hypothesisType.Ptt.Line2a = StringTable.ReadString(306732)
        _hypothesisType.Ptt.Line2b = Fit.FPT.LabX
        _hypothesisType.FirstSectionTitle = 1
    End Sub

    ''' <summary>
    ''' Fills Fit from XFit for a residual-on-X model: X values are copied, and Y becomes the
    ''' absolute value of XFit's transformed residual times XFit.ScaleFactor. For example, a
    ''' residual of -0.4 with a scale factor of 2.5 gives 1.0. OutErr stays 0 on success.
    ''' </summary>
    Private Sub CopyFitData(ByRef XFit As RegressionModule.CFitType, ByRef Fit As RegressionModule.CFitType, ByRef OutErr As Integer)

        ' Define Variables
        Dim i As Integer
        Dim RowNumber As Integer
        Dim Term As Double
        ' END Variables
        OutErr = 0
        ' XPwr(i, row) holds XTran raised to the power i for i from 2 to MaxPower. When MaxPower
        ' is 1 or less, only a minimal placeholder array is allocated.
        If Fit.FPT.MaxPower > 1 Then
            ReDim Fit.XPwr(Fit.FPT.MaxPower, Fit.FPT.NumObs)
        Else
            ReDim Fit.XPwr(1, 0)
        End If
        ReDim Fit.ResidTran(Fit.FPT.NumObs)
        ReDim Fit.PredVal(Fit.FPT.NumObs)
        ReDim Fit.ResidRaw(Fit.FPT.NumObs)
        ReDim Fit.XTran(Fit.FPT.NumObs)
        ReDim Fit.YTran(Fit.FPT.NumObs)
        ReDim Fit.XRaw(Fit.FPT.NumObs)
        ReDim Fit.YRaw(Fit.FPT.NumObs)
        ' Each minimum starts at the largest value and each maximum at the smallest, so the first
        ' valid row sets both.
        Fit.FPT.YRawMin = 1.7E+308
        Fit.FPT.YRawMax = -1.7E+308
        Fit.FPT.XRawMin = 1.7E+308
        Fit.FPT.XRawMax = -1.7E+308
        Fit.FPT.YTranMin = 1.7E+308
        Fit.FPT.YTranMax = -1.7E+308
        Fit.FPT.XTranMin = 1.7E+308
        Fit.FPT.XTranMax = -1.7E+308
        Dim NumValid As Integer = 0
        Fit.FPT.NumObs = XFit.FPT.NumObs
        For RowNumber = 1 To Fit.FPT.NumObs
            ' Rows rejected by the filter have all four X and Y values set to the missing marker,
            ' so they drop out of every later calculation.
            If FilterEvaluator.CanShowRow(RowNumber, True) Then
                Fit.XRaw(RowNumber) = XFit.XRaw(RowNumber)
                Fit.XTran(RowNumber) = XFit.XTran(RowNumber)
                If Fit.XTran(RowNumber) <> -1.7E+308 Then
                    If Fit.FPT.MaxPower > 1 Then
                        Term = Fit.XTran(RowNumber)
                        For i = 2 To Fit.FPT.MaxPower
                            ' Powers are built by repeated multiplication. For example, XTran 3
                            ' with MaxPower 3 stores 9 at power 2 and 27 at power 3.
                            Term = Term * Fit.XTran(RowNumber)
                            Fit.XPwr(i, RowNumber) = Term
                        Next i
                    End If
                End If
                If XFit.ResidTran(RowNumber) = -1.7E+308 Then
                    Fit.YRaw(RowNumber) = -1.7E+308
                    Fit.YTran(RowNumber) = -1.7E+308
                Else
                    Fit.YRaw(RowNumber) = System.Math.Abs(XFit.ResidTran(RowNumber)) * XFit.ScaleFactor
                    Fit.YTran(RowNumber) = System.Math.Abs(XFit.ResidTran(RowNumber)) * XFit.ScaleFactor
                End If
                ' Ranges and NumValid count only rows where both transformed X and transformed Y
                ' exist. A row with Y but no X is copied yet ignored here.
                If Fit.YTran(RowNumber) <> -1.7E+308 Then
                    If Fit.XTran(RowNumber) <> -1.7E+308 Then
                        NumValid = NumValid + 1
                        If Fit.YRaw(RowNumber) < Fit.FPT.YRawMin Then Fit.FPT.YRawMin = Fit.YRaw(RowNumber)
                        If Fit.YRaw(RowNumber) > Fit.FPT.YRawMax Then Fit.FPT.YRawMax = Fit.YRaw(RowNumber)
                        If Fit.XRaw(RowNumber) < Fit.FPT.XRawMin Then Fit.FPT.XRawMin = Fit.XRaw(RowNumber)
                        If Fit.XRaw(RowNumber) > Fit.FPT.XRawMax Then Fit.FPT.XRawMax = Fit.XRaw(RowNumber)
                        If Fit.YTran(RowNumber) < Fit.FPT.YTranMin Then Fit.FPT.YTranMin = Fit.YTran(RowNumber)
                        If Fit.YTran(RowNumber) > Fit.FPT.YTranMax Then Fit.FPT.YTranMax = Fit.YTran(RowNumber)
                        If Fit.XTran(RowNumber) < Fit.FPT.XTranMin Then Fit.FPT.XTranMin = Fit.XTran(RowNumber)
                        If Fit.XTran(RowNumber) > Fit.FPT.XTranMax Then Fit.FPT.XTranMax = Fit.XTran(RowNumber)
                    End If
                End If
            Else
                Fit.YRaw(RowNumber) = -1.7E+308
                Fit.YTran(RowNumber) = -1.7E+308
                Fit.XRaw(RowNumber) = -1.7E+308
                Fit.XTran(RowNumber) = -1.7E+308
            End If
        Next RowNumber
        ChartHelpers.PollForCancel()
        ' The checks run in order: constant X gives 49, then constant Y gives 50, then no valid
        ' rows gives 51. With no valid rows the minimum and maximum still hold their opposite
        ' starting extremes, so they differ and only code 51 is raised.
        If Fit.FPT.XTranMax = Fit.FPT.XTranMin Then OutErr = 49 : Exit Sub
        If Fit.FPT.YTranMax = Fit.FPT.YTranMin Then OutErr = 50 : Exit Sub
        If NumValid = 0 Then OutErr = 51 : Exit Sub

    End Sub

    ''' <summary>
    ''' Evaluates the model at Fit.Row into Fit.YYHat, or sets YYHat to missing when that row's
    ''' transformed X is missing.
    ''' </summary>
    Private Sub EvaluateFittedValue(ByRef Fit As RegressionModule.CFitType)

        If Fit.XTran(Fit.Row) = -1.7E+308 Then
            Fit.YYHat = -1.7E+308
            Exit Sub
        End If
        ComputeModelFit(Fit)

    End Sub

    ''' <summary>
    ''' Sets the residual at Fit.Row in both scales. The transformed residual is observed minus
    ''' predicted. The raw residual is the back-transformed prediction minus the back-transformed
    ''' observation, and it is missing if either back-transform fails.
    ''' </summary>
    Private Sub ComputeRowResidual(ByRef Fit As RegressionModule.CFitType)

        ' Define Variables
        Dim YHatTrans As Double
        Dim Err As Integer
        ' END Variables
        Err = 0
        If Fit.XTran(Fit.Row) = -1.7E+308 Then Err = 1
        If Err = 1 Then
            Fit.YYHat = -1.7E+308
            Fit.ResidVal = -1.7E+308
            Fit.ResidTran(Fit.Row) = -1.7E+308
            Fit.ResidRaw(Fit.Row) = -1.7E+308
            Fit.YRaw(Fit.Row) = -1.7E+308
            Exit Sub
        End If
        ComputeModelFit(Fit)
        ' A missing observed Y or a missing prediction marks every residual for the row as
        ' missing. PredVal then receives the missing marker as well.
        If Fit.YTran(Fit.Row) = -1.7E+308 Or Fit.YYHat = -1.7E+308 Then
            Fit.ResidVal = -1.7E+308
            Fit.ResidRaw(Fit.Row) = -1.7E+308
            Fit.ResidTran(Fit.Row) = -1.7E+308
            YHatTrans = -1.7E+308
        Else
            Fit.ResidVal = Fit.YTran(Fit.Row) - Fit.YYHat
            Fit.ResidTran(Fit.Row) = Fit.ResidVal
            YHatTrans = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Fit.YYHat)
            Fit.ResidRaw(Fit.Row) = -1.7E+308
            If YHatTrans <> -1.7E+308 Then
                Fit.ResidRaw(Fit.Row) = YHatTrans
                Dim YObsRaw As Double = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Fit.YTran(Fit.Row))
                If YObsRaw <> -1.7E+308 Then
                    Fit.ResidRaw(Fit.Row) = Fit.ResidRaw(Fit.Row) - YObsRaw
                Else
                    Fit.ResidRaw(Fit.Row) = -1.7E+308
                End If
            End If
        End If
        ' PredVal holds the back-transformed prediction, and it is written only while
        ' ComputeResidualSumOfSquares has StorePred set to 1. The early exit above skips this
        ' write.
        If Fit.StorePred = 1 Then
            Fit.PredVal(Fit.Row) = YHatTrans
        End If

    End Sub

    ''' <summary>
    ''' Evaluates a rational model at Fit.Row. Terms whose index is at most InnNumerLimit join the
    ''' numerator, which starts at Beta(1); the others join a denominator that starts at 1. For
    ''' example, Beta 2, 3 and 0.5 with a numerator term of 4 and a denominator term of 2 give (2 +
    ''' 12) / (1 + 1) = 7.
    ''' </summary>
    Private Sub ComputeModelFit(ByRef Fit As RegressionModule.CFitType)

        ' Define Test Variables
        Dim t1 As Integer
        Dim d2 As Double
        Dim Denom As Double
        Dim Term As Double
        Dim ErrFlag As Integer
        Dim p As Integer
        Dim m As Integer
        ' END Test Variables
        Denom = 1
        d2 = Fit.FPT.Beta(1)
        ErrFlag = 0
        For p = 2 To Fit.FPT.NumParms
            m = p - 1
            ' Model1(p - 1) maps parameter p to its term index, which selects the term's inner
            ' transform, additive constant and multiplier.
            t1 = Fit.FPT.Model1(m)
            Term = CurveModels.TransformValue(Fit.FPT.Inn(t1), Fit.XTran(Fit.Row), Fit.FPT.Add(t1), Fit.FPT.Mult(t1))
            ' Any missing term makes the whole prediction missing; the loop still runs to the end
            ' before the flag is checked.
            If Term = -1.7E+308 Then
                ErrFlag = 1
            Else
                If t1 <= Fit.FPT.InnNumerLimit Then
                    d2 = d2 + Term * Fit.FPT.Beta(p)
                Else
                    Denom = Denom + Term * Fit.FPT.Beta(p)
                End If
            End If
        Next p
        If ErrFlag = 1 Then
            Fit.YYHat = -1.7E+308
        Else
            ' A zero denominator gives a missing prediction instead of a division by zero.
            If System.Math.Abs(Denom) > 0 Then
                Fit.YYHat = d2 / Denom
            Else
                Fit.YYHat = -1.7E+308
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes three values per row into the active procedure data storage: the first ComputeRatios
    ''' output, the raw Y minus that output, and the scaled transformed residual. Each is stored
    ''' only if its storage item is active.
    ''' </summary>
    Private Sub PlotResidualDiagnostics(ByRef Fit As RegressionModule.CFitType)

        ' Define Test Variables
        Dim NmNum As Double
        Dim Elev As Double
        Dim d2 As Double
        Dim Term As Double
        Dim YHat As Double
        Dim Triv1 As Double
        ' END Test Variables
        ValidatePlotInput(Fit)
        If Fit.FormError <> "" Then Exit Sub
        If Not GlobalSettings.CurrentProcDataStorage.Active Then Exit Sub
        ' Fit.Row1 is the loop variable, so its value after this loop is NumObs + 1, and any code
        ' reading Row1 later sees that.
        For Fit.Row1 = 1 To Fit.FPT.NumObs
            ComputeRatios(Fit.XRaw(Fit.Row1), 50, Fit, NmNum, Elev, d2)
            Term = -1.7E+308
            YHat = -1.7E+308
            If Fit.YRaw(Fit.Row1) <> -1.7E+308 And NmNum <> -1.7E+308 Then Term = Fit.YRaw(Fit.Row1) - NmNum
            If Fit.YTran(Fit.Row1) <> -1.7E+308 And Elev <> -1.7E+308 Then YHat = Fit.YTran(Fit.Row1) - Elev
            Triv1 = -1.7E+308
            ' The scaled value needs a positive divisor. For example, YTran 5, Elev 3 and d2 0.5
            ' give 4, while d2 of 0 leaves it missing.
            If YHat <> -1.7E+308 And d2 > 0 Then Triv1 = YHat / d2
            If GlobalSettings.CurrentProcDataStorage.ItemIsActive(1) Then ProcDataHelpers.StoreDouble(NmNum, Fit.Row1, 1, 0)
            If GlobalSettings.CurrentProcDataStorage.ItemIsActive(2) Then ProcDataHelpers.StoreDouble(Term, Fit.Row1, 2, 0)
            If GlobalSettings.CurrentProcDataStorage.ItemIsActive(3) Then ProcDataHelpers.StoreDouble(Triv1, Fit.Row1, 3, 0)
        Next

    End Sub

    ''' <summary>
    ''' Initialises the shared procedure data storage with three item codes plus further fixed codes
    ''' and the panel objects. Any form error it reports is copied into Fit.FormError, which
    ''' PlotResidualDiagnostics checks.
    ''' </summary>
    Private Sub ValidatePlotInput(ByRef Fit As RegressionModule.CFitType)

        With GlobalSettings.CurrentProcDataStorage
            Dim Items(2) As Integer
            Items(0) = 168
            Items(1) = 169
            Items(2) = 170
            .InitializeStorage(Items, Nothing, 1, "", "", 171, 172, 173, 174, 175, 176, 177, 178, Nothing, Nothing, Nothing, _panelObjects, "")
        End With
        If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then Fit.FormError = GlobalSettings.CurrentProcDataStorage.FormError : Exit Sub

    End Sub

    ''' <summary>
    ''' Computes the prediction, its confidence limits and the raw residual for row Fit.Row1. The
    ''' limits are built in the transformed scale and then back-transformed.
    ''' </summary>
    Private Sub ComputeConfidenceBounds(ByRef Fit As RegressionModule.CFitType)

        ' Define Test Variables
        Dim i As Integer
        Dim Temp2 As Double
        Dim Cv As Double
        ' END Test Variables
        Temp2 = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Fit.YTran(Fit.Row1))
        If Fit.XTran(Fit.Row1) = -1.7E+308 Then
            Fit.UCL = -1.7E+308
            Fit.LCL = -1.7E+308
            Fit.ResidSng = -1.7E+308
            Fit.YYHat = -1.7E+308
            Exit Sub
        End If
        ' Row 0 is a scratch slot: the X of Row1 is copied into it and its powers are rebuilt, so
        ' that the evaluators, which read Fit.Row, see this row. Any data held in slot 0 is
        ' overwritten.
        Fit.Row = 0
        Fit.XTran(0) = Fit.XTran(Fit.Row1)
        Dim Term As Double = Fit.XTran(Fit.Row)
        For i = 2 To Fit.FPT.MaxPower
            Term = Term * Fit.XTran(Fit.Row)
            Fit.XPwr(i, Fit.Row) = Term
        Next i
        ComputeStandardErrorOfFit(Fit)
        Fit.YYHat = Fit.Yhat0
        If Fit.YYHat <> -1.7E+308 Then
            ' The half-width is TV times the standard error of the fit. For example, a prediction
            ' of 2 with TV 2 and SdErrYhat 0.5 gives limits of 1 and 3 before back-transforming.
            Cv = Fit.FPT.TV * Fit.SdErrYhat
            Fit.UCL = Fit.YYHat + Cv
            Fit.LCL = Fit.YYHat - Cv
            Fit.YYHat = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Fit.YYHat)
            Fit.LCL = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Fit.LCL)
            Fit.UCL = FitRoutines.BackTransformY(Fit.FPT.YTransNo, Fit.UCL)
            ' A decreasing back-transform can reverse the limits, so they are swapped to keep UCL
            ' above LCL.
            If Fit.UCL < Fit.LCL Then
                SpecialFunctions.Swap(Fit.UCL, Fit.LCL)
            End If
            If Temp2 <> -1.7E+308 And Fit.YYHat <> -1.7E+308 Then
                Fit.ResidSng = Temp2 - Fit.YYHat
            Else
                Fit.ResidSng = -1.7E+308
            End If
        Else
            Fit.ResidSng = -1.7E+308
            Fit.UCL = -1.7E+308
            Fit.LCL = -1.7E+308
        End If

    End Sub

    ''' <summary>
    ''' Finds the standard error of the prediction at Fit.Row. Each parameter whose FixedBound is
    ''' non-zero gets a forward-difference gradient; all others keep a gradient of zero. Beta is
    ''' always restored after each step.
    ''' </summary>
    Private Sub ComputeStandardErrorOfFit(ByRef Fit As RegressionModule.CFitType)

        ' Define Test Variables
        Dim ParmNo As Integer
        Dim ParmOrg As Double
        Dim ParmRes As Double
        Dim i As Integer
        Dim j As Integer
        ' END Test Variables
        If Fit.FPT.NumParms > 0 Then
            For ParmNo = 1 To Fit.FPT.NumParms
                Fit.FPT.Gradient(ParmNo) = 0
                If Fit.FPT.FixedBound(ParmNo) <> 0 Then
                    EvaluateFittedValue(Fit)
                    Fit.Yhat0 = Fit.YYHat
                    If Fit.Yhat0 <> -1.7E+308 Then
                        ParmOrg = Fit.FPT.Beta(ParmNo)
                        ' The step grows with the parameter's size. For example, DerivStep 0.001
                        ' and Beta 2 give 0.001 × 2.001 = 0.002001.
                        ParmRes = Fit.FPT.DerivStep * (System.Math.Abs(ParmOrg) + Fit.FPT.DerivStep)
                        Fit.FPT.Beta(ParmNo) = Fit.FPT.Beta(ParmNo) + ParmRes
                        EvaluateFittedValue(Fit)
                        If Fit.YYHat <> -1.7E+308 Then
                            Fit.FPT.Gradient(ParmNo) = (Fit.YYHat - Fit.Yhat0) / ParmRes
                        End If
                        Fit.FPT.Beta(ParmNo) = ParmOrg
                    End If
                End If
            Next ParmNo
            ' The sum starts at 1 and adds gᵀ·CorrInv·g. SdErr times the square root of that sum
            ' is the standard error, so it is never below SdErr.
            Dim Temp As Double = 1
            For i = 1 To Fit.FPT.NumParms
                For j = 1 To Fit.FPT.NumParms
                    Temp = Temp + Fit.FPT.Gradient(j) * Fit.FPT.Gradient(i) * Fit.FPT.CorrInv(i, j)
                Next j
            Next i
            Fit.SdErrYhat = Fit.FPT.SdErr * System.Math.Sqrt(Temp)
        Else
            ' With no parameters the prediction is just evaluated, and the standard error equals
            ' SdErr.
            EvaluateFittedValue(Fit)
            Fit.Yhat0 = Fit.YYHat
            Fit.SdErrYhat = Fit.FPT.SdErr
        End If

    End Sub

    ''' <summary>
    ''' Fills every row's residuals and predictions, then sums the squared transformed residuals
    ''' into SSError. It also gathers the raw and corrected total sums of squares over the same
    ''' valid rows.
    ''' </summary>
    Private Sub ComputeResidualSumOfSquares(ByRef Fit As RegressionModule.CFitType)

        ' Define Test Variables
        Dim SumAllY As Double
        ' END Test Variables
        Fit.FPT.SSError = 0
        Fit.FPT.CantCompute = 0
        Fit.FPT.NumNmObs = 0
        Fit.TotalSS = 0
        SumAllY = 0
        Fit.StorePred = 1
        For Fit.Row = 1 To Fit.FPT.NumObs
            ' The cancel check runs only on every fiftieth row, which keeps polling cheap on large
            ' data.
            If (Fit.Row Mod 50) = 0 Then
                ChartHelpers.PollForCancel()
            End If
            ComputeRowResidual(Fit)
            If Fit.ResidVal <> -1.7E+308 Then
                Fit.FPT.NumNmObs = Fit.FPT.NumNmObs + 1
                Fit.FPT.SSError = Fit.FPT.SSError + Fit.ResidVal * Fit.ResidVal
                SumAllY = SumAllY + Fit.YTran(Fit.Row)
                Fit.TotalSS = Fit.TotalSS + Fit.YTran(Fit.Row) * Fit.YTran(Fit.Row)
            End If
        Next Fit.Row
        Fit.StorePred = 0
        ' The corrected total is ΣY² − (ΣY)²/n. For example, Y values of 1, 2 and 3 give 14 − 36/3
        ' = 2. With no valid rows CtotalSS is left unchanged.
        If Fit.FPT.NumNmObs > 0 Then Fit.FPT.CtotalSS = Fit.TotalSS - SumAllY * SumAllY / Fit.FPT.NumNmObs

    End Sub

#End Region

#End Region

End Class
End Namespace
