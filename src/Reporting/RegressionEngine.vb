Namespace Reporting
    Module RegressionEngine

        ''' <summary>
        ''' Runs one pass of a lag-transformed least-squares fit. Each active column is replaced by
        ''' its value minus Rho times the same column in the prior row, and the results are streamed
        ''' into weighted means and centered cross products. These are then solved by elimination
        ''' for MR.Mat.Beta. Iteration 0 also records column ranges, means and sums of squares in
        ''' MR.CO. After solving, the pass computes residuals and their lag and sets MR.CO.Rho to
        ''' the through-origin slope of each residual on the one before it; the next call reads that
        ''' value as Rho.
        ''' </summary>
        Public Sub FitRegression(ByRef MR As PlotStructures.MRType, ByRef MF As ZENDEZO.PanelFrm)
            'Build the XPX' Matrix for Multiple Linear Regression----Least Squares Version
            Dim j As Integer, i As Integer, k As Integer, l As Integer, m As Integer, M1 As Integer
            Dim RowK As Integer
            Dim Rho As Double
            Dim OBS As AnalysisModels.MLObsType
            Dim RX As AnalysisModels.MLObsType
            Dim statvar As MsgBoxResult
            Dim IRk As Integer, ICk As Integer
            Dim MaxR As Integer, MaxC As Integer
            Dim A2 As Double
            Dim PriorRPoint As Double
            Dim RX0 As Integer, RX1 As Integer
            Dim xw As Double, yw As Double
            Dim BtXp As Double
            Dim RowR As Integer
            Dim IRkk As Integer, ICkk As Integer, IRlk As Integer, ICLK As Integer
            Dim IRij As Integer, ICij As Integer, IRjk As Integer, ICjk As Integer
            Dim IRii As Integer, ICii As Integer, IRiy As Integer, ICiy As Integer
            Dim IRkm As Integer, ICKM As Integer
            Dim AX1 As Double, PCCHANGE As Double
            Dim presid() As Double, presidf() As Double
            Dim Riter As Integer
            Dim SumX As Double, SumF As Double, Cnt As Double
            Dim Sxx As Double, Sff As Double, Mxf As Double
            Dim Fx As Double, Ff As Double

            ' BuiltFlag stays 0 unless a row with positive total weight is accumulated below; the
            ' rank check can still exit afterwards with BuiltFlag 1 and ErrorSpec 1.
            MR.BuiltFlag = 0
            MR.Warning = ""

            ' All matrices are sized from MaxRIndex/MaxCIndex and MC, so InitializeDimensions must
            ' have set those first; ReDim also zeroes them, and the running updates below start
            ' from those zeros.
            ReDim MR.Mat.ScaledMatrix(MR.MaxRIndex, MR.MaxCIndex)
            ReDim MR.Mat.DataMatrix(MR.MaxRIndex, MR.MaxCIndex)
            ReDim MR.Mat.Mean(MR.MC)
            ReDim MR.Mat.ConstraintMatrix(MR.MaxRIndex, MR.MaxCIndex)
            ReDim MR.Mat.PredictorMatrix(MR.MaxRIndex, MR.MaxCIndex)
            ReDim MR.Mat.Beta(MR.MC)
            ReDim MR.Mat.SelectedIndices(MR.MC)
            ReDim MR.Mat.MinHold(MR.MC)
            ReDim MR.Mat.MaxHold(MR.MC)
            'Output variables for each term in the model
            ReDim MR.Mat.SeBeta(MR.MC)
            ReDim MR.Mat.StdBeta(MR.MC)
            ReDim MR.Mat.TvBeta(MR.MC)
            ReDim MR.Mat.TpBeta(MR.MC)
            ReDim MR.Mat.SquaredR2(MR.MC)
            ReDim MR.Mat.SamplePartialR2(MR.MC)
            ReDim MR.Mat.InvDiag(MR.MC)
            ReDim MR.Mat.SimpleCorr(MR.MC)
            ReDim MR.Mat.PartialCorr(MR.MC)
            ReDim MR.Mat.IncSeqSS(MR.MC)
            ReDim MR.Mat.LastSS(MR.MC)
            ReDim MR.Mat.VarianceInflation(MR.MC)
            Rho = MR.CO.Rho
            MR.N = 0
            MR.SumWeights = 0
            MR.CO.MaxWeight = 0
            ' PriorRPoint is not changed anywhere in this routine, so every row gets weight 1,
            ' SumWeights ends equal to N, and MaxWeight is 1 once any row is read.
            PriorRPoint = 1#


            ' Row 1 has no predecessor to difference against, so it is read on iteration 0 only;
            ' later iterations start at row 2 and count one row fewer in N.
            If MR.CO.iter = 0 Then
                RowR = 1
            Else
                RowR = 2
            End If


            'This routine is based on an incremental weighting procedure.
            For RowK = RowR To MR.NumRows.Used
                ' ArrayData.Row maps a position in the used-row list to a data row number; the
                ' first row reads position 0, and a zero result is replaced by 1 so
                ' BuildObservation gets a positive row number.
                RX0 = MR.ArrayData.Row(RowK - 1)
                If RX0 = 0 Then RX0 = 1
                RX1 = MR.ArrayData.Row(RowK)
                If RowK Mod 500 = 0 Then
                    StyleMapper.AppendLine(MF.RichTextBox_Notes, Chr(13) & Chr(10) & "Processing Row Number: " & RX1)
                End If

                '  note: RX is the prior observation while OBS is the current one.
                Call RegressionReport4.BuildObservation(RX0, MR, RX)
                Call RegressionReport4.BuildObservation(RX1, MR, OBS)

                If PriorRPoint > MR.CO.MaxWeight Then MR.CO.MaxWeight = PriorRPoint
                MR.N = MR.N + 1
                ' A2 keeps the weight total before this row, W(n-1); the new total is W(n) = A2 +
                ' weight.
                A2 = MR.SumWeights
                MR.SumWeights = MR.SumWeights + PriorRPoint

                For i = 1 To MR.NAX1
                    k = MR.Indices(i)  'X variable in column k
                    ' Quasi-differenced value x(t) - Rho*x(t-1), which is the raw value when Rho
                    ' is 0. Partner column m gets the same transform below, including the response
                    ' column, which Indices places last.
                    xw = OBS.Xd(k) - Rho * RX.Xd(k)   'weighted X column

                    If MR.CO.iter = 0 Then
                        ' Min and Max are indexed by position i in the active list, not by column
                        ' k, and are tracked on the first iteration only.
                        If xw < MR.CO.Min(i) Then MR.CO.Min(i) = xw
                        If xw > MR.CO.Max(i) Then MR.CO.Max(i) = xw
                    End If

                    BtXp = 0#

                    ' Weighted running update: BtXp = w*(x - old mean)/W(n) is the shift in this
                    ' column's mean, and each cross product with a partner gains
                    ' W(n-1)*BtXp*(partner - its old mean). A column's mean moves only after its
                    ' own cross products are done, and its partners come later in the list, so
                    ' every term uses old means. Example with weight 1 and x = 2 then 4: on row 2,
                    ' BtXp = 2/2 = 1, Si = 1, the diagonal gains 1*(4-2) = 2, and the mean becomes
                    ' 3.
                    If MR.N > 1 Then
                        If MR.SumWeights > 0 Then BtXp = PriorRPoint * (xw - MR.Mat.Mean(k)) / MR.SumWeights

                        ' MR.Si is a shared field that is overwritten for every column and row.
                        MR.Si = A2 * BtXp  'A2 = Si from prior sum of Wt's

                        ' j starts at i, so each unordered column pair is updated once per row;
                        ' IR/IC give that pair's storage cell.
                        For j = i To MR.NAX1
                            m = MR.Indices(j)   'X variable in column m
                            IRk = MR.IR(m, k)
                            ICk = MR.IC(m, k)
                            yw = OBS.Xd(m) - Rho * RX.Xd(m)
                            MR.Mat.ScaledMatrix(IRk, ICk) = MR.Mat.ScaledMatrix(IRk, ICk) + MR.Si * (yw - MR.Mat.Mean(m))
                        Next j
                    Else
                        ' On the first row A2 is 0, so no cross product changes; with a positive
                        ' weight the mean moves from its zero start straight to x.
                        If MR.SumWeights > 0 Then BtXp = PriorRPoint * (xw - MR.Mat.Mean(k)) / MR.SumWeights
                    End If  ' End of N if
                    MR.Mat.Mean(k) = MR.Mat.Mean(k) + BtXp
                Next i
            Next RowK

            If MR.CO.iter = 0 Then
                ' CO.Mean and CO.SD are filled by active-list position; CO.SD receives the
                ' diagonal cross product, the weighted sum of squared deviations, not its square
                ' root.
                For i = 1 To MR.NAX1
                    m = MR.Indices(i)
                    IRk = MR.IR(m, m)
                    ICk = MR.IC(m, m)
                    MR.CO.Mean(i) = MR.Mat.Mean(MR.Indices(i))
                    MR.CO.SD(i) = MR.Mat.ScaledMatrix(IRk, ICk)
                Next i
            End If


            If MR.N > 0 And MR.SumWeights > 0 Then MR.BuiltFlag = 1
            ' Example: 20 rows, three X columns plus the response (NAX1 = 4) and an intercept
            ' (NoInt = 0) give 20 - 4 = 16.
            MR.DFe = MR.N + MR.Mdl.NoInt - MR.NAX1       'Sets the Error DF

            'Check that model is sure to be of full rank (i.e. no missing vars etc.)
            MR.ErrorSpec = 0
            ' A diagonal below the ChartScale threshold means a column with no spread in the rows
            ' read, so the pass stops with ErrorSpec = 1 before any solving and Mat.Beta keeps the
            ' zeros from its ReDim.
            For i = 1 To MR.NAX1
                k = MR.Indices(i)
                IRk = MR.IR(k, k)
                ICk = MR.IC(k, k)
                If MR.Mat.ScaledMatrix(IRk, ICk) < GlobalSettings.ChartScale Then
                    MR.ErrorSpec = 1
                    Exit Sub
                End If
            Next i

            ChartHelpers.PollForCancel()

            'Adjust the A matrix for the current iteration:

            If MR.Mdl.NoInt = 0 Then
                ' With an intercept the centered matrix is used as it is: MaxR/MaxC are recomputed
                ' for MC, and CopyRowsThresholded copies that block from ScaledMatrix into
                ' DataMatrix.
                Call MatrixPrintHelpers.MapTriangularIndexSafe(MR.MC, MR.MC, MaxR, MaxC)
                Call MatrixPrintHelpers.CopyRowsThresholded(1, MaxR, 1, MaxC, MR.Mat.ScaledMatrix, MR.Mat.DataMatrix, 0)
            Else
                ' Without an intercept the raw weighted cross products are rebuilt as centered sum
                ' + W*mean(m)*mean(l); e.g. for values 2 and 4, 2 + 2*3*3 = 20 = 2^2 + 4^2. Each
                ' cell is assigned, not accumulated, so visiting both orders of a pair does no
                ' harm.
                For k = 1 To MR.NAX1
                    l = MR.Indices(k)   'X variable in column k
                    For j = 1 To MR.NAX1
                        m = MR.Indices(j) 'X variable in column row j
                        IRk = MR.IR(m, l)
                        ICk = MR.IC(m, l)
                        MR.Mat.DataMatrix(IRk, ICk) = MR.Mat.ScaledMatrix(IRk, ICk) + MR.SumWeights * MR.Mat.Mean(m) * MR.Mat.Mean(l)
                    Next j
                Next k
            End If  '  end of the noint ifs

            ChartHelpers.PollForCancel()
            MR.NNr = MR.IR(MR.MC, MR.MC)
            MR.NNc = MR.IC(MR.MC, MR.MC)
            ' Beta is zeroed again, so a pass that does not reach the solve leaves all
            ' coefficients at 0.
            ReDim MR.Mat.Beta(MR.MC)

            If MR.ErrorSpec = 0 Then
                MR.Warning = ""
                ' With fewer rows than NAX + 1 the system is not solved: a stock message is shown
                ' and Beta stays zero, but the residual and Rho step below still runs.
                If MR.N < MR.NAX + 1 Then
                    statvar = MsgBox(GlobalSettings.UpdateMessages(447))
                Else
                    'Complete the back solution on the pivoted matrix
                    ChartHelpers.PollForCancel()

                    ' Forward elimination in Indices order: for each later column m and each
                    ' earlier pivot l, column m loses AX1 times column l, where AX1 =
                    ' A(m,l)/A(l,l). The response is last in Indices, so its cross products are
                    ' reduced along with the X columns and are ready for back substitution.
                    ' Example: A(1,1) = 4 and A(2,1) = 2 give AX1 = 0.5, so A(2,2) = 3 becomes 3 -
                    ' 2*0.5 = 2.
                    For k = 2 To MR.NAX1
                        m = MR.Indices(k)
                        For j = 1 To k - 1
                            l = MR.Indices(j)
                            ' The pivot diagonal "PD"
                            IRkk = MR.IR(l, l)
                            ICkk = MR.IC(l, l)
                            ' A pivot at or below the threshold is set to 0 and skipped (AX1 = 0),
                            ' leaving that column out of the solution; the warning text names the
                            ' most recent such column.
                            If MR.Mat.DataMatrix(IRkk, ICkk) <= GlobalSettings.ChartScale Then
                                MR.Mat.DataMatrix(IRkk, ICkk) = 0#
                                AX1 = 0#
                                MR.Warning = "Missing rows of X variable " & MR.Mdl.XLab(l) & " were not considered in building this regression model"
                            Else
                                IRlk = MR.IR(m, l)
                                ICLK = MR.IC(m, l)
                                AX1 = MR.Mat.DataMatrix(IRlk, ICLK) / MR.Mat.DataMatrix(IRkk, ICkk)
                            End If
                            For i = k To MR.NAX1
                                M1 = MR.Indices(i)
                                IRij = MR.IR(M1, m)
                                ICij = MR.IC(M1, m)
                                IRjk = MR.IR(M1, l)
                                ICjk = MR.IC(M1, l)
                                MR.Mat.DataMatrix(IRij, ICij) = MR.Mat.DataMatrix(IRij, ICij) - MR.Mat.DataMatrix(IRjk, ICjk) * AX1
                            Next i
                        Next j
                    Next k

                    ChartHelpers.PollForCancel()

                    ' Back substitution from position NAX down to 1; the response at NAX1 is not
                    ' solved for. Beta(k) = (A(y,k) - sum over later m of Beta(m)*A(m,k)) /
                    ' A(k,k). Example: A(1,1) = 4, A(y,1) = 8, A(2,1) = 2 and Beta(2) = 1 give (8
                    ' - 2)/4 = 1.5.
                    For i = MR.NAX To 1 Step -1
                        k = MR.Indices(i)
                        IRii = MR.IR(k, k)
                        ICii = MR.IC(k, k)
                        MR.Mat.Beta(k) = 0
                        ' A zeroed pivot leaves Beta(k) at 0, and earlier columns then use that 0
                        ' in their sums.
                        If MR.Mat.DataMatrix(IRii, ICii) <= GlobalSettings.ChartScale Then
                            MR.Mat.DataMatrix(IRii, ICii) = 0#
                        Else
                            IRiy = MR.IR(MR.MCY, k)
                            ICiy = MR.IC(MR.MCY, k)
                            MR.Mat.Beta(k) = MR.Mat.DataMatrix(IRiy, ICiy) / MR.Mat.DataMatrix(IRii, ICii)              'solve for the x variable(the key output)
                            If i <> MR.NAX Then
                                l = i + 1
                                For j = l To MR.NAX
                                    m = MR.Indices(j)
                                    IRkm = MR.IR(m, k)
                                    ICKM = MR.IC(m, k)
                                    MR.Mat.Beta(k) = MR.Mat.Beta(k) - (MR.Mat.Beta(m) * MR.Mat.DataMatrix(IRkm, ICKM) / MR.Mat.DataMatrix(IRii, ICii))
                                Next j
                            End If
                        End If
                    Next i


                    ChartHelpers.PollForCancel()

                    ' Intercept = mean(y) - sum of mean(k)*Beta(k) over the active X columns,
                    ' after negligible slopes are set to 0; e.g. mean y 10, one X with mean 3 and
                    ' slope 2 gives 4.
                    MR.Mat.Beta(0) = MR.Mat.Mean(MR.MCY)
                    For i = 1 To MR.NAX
                        k = MR.Indices(i)
                        If Math.Abs(MR.Mat.Beta(k)) < GlobalSettings.ChartScale Then MR.Mat.Beta(k) = 0
                        MR.Mat.Beta(0) = (MR.Mat.Beta(0) - (MR.Mat.Mean(k) * MR.Mat.Beta(k)))
                    Next i

                    ' The intercept is dropped both when the model has none (NoInt = 1) and when
                    ' it is negligibly small.
                    If MR.Mdl.NoInt = 1 Or Math.Abs(MR.Mat.Beta(0)) < GlobalSettings.ChartScale Then MR.Mat.Beta(0) = 0

                    ' MaxChange(iter) is the largest percent change of any coefficient since the
                    ' last iteration. Position 0 is read through Indices(0), which the ReDim in
                    ' InitializeDimensions and CopyActiveIndex leaves at 0, so the intercept is
                    ' included. Example: a change from 2.0 to 2.1 counts as 5; a coefficient that
                    ' was 0 and is now nonzero counts as 1; iteration 0 records 100.
                    MR.CO.MaxChange(MR.CO.iter) = 0

                    If MR.CO.iter > 0 Then
                        For i = 0 To MR.NAX
                            k = MR.Indices(i)
                            If Math.Abs(MR.CO.LastBeta(k)) > GlobalSettings.ChartScale Then
                                PCCHANGE = 100 * Math.Abs((MR.Mat.Beta(k) - MR.CO.LastBeta(k)) / MR.CO.LastBeta(k))
                            ElseIf Math.Abs(MR.Mat.Beta(k)) > GlobalSettings.ChartScale Then
                                PCCHANGE = 1
                            Else
                                PCCHANGE = 0
                            End If
                            If MR.CO.MaxChange(MR.CO.iter) < PCCHANGE Then MR.CO.MaxChange(MR.CO.iter) = PCCHANGE
                        Next i
                    Else
                        MR.CO.MaxChange(MR.CO.iter) = 100
                    End If

                    ' LastBeta feeds the next comparison, and CO.Beta keeps the history by
                    ' iteration, so CO.Beta must already have a row for this iteration.
                    For i = 0 To MR.NAX
                        k = MR.Indices(i)
                        MR.CO.LastBeta(k) = MR.Mat.Beta(k)
                        MR.CO.Beta(MR.CO.iter, k) = MR.Mat.Beta(k)
                    Next i
                End If

                'This is a linear builder so compute residual up to lastrow as a function of beta(k)
                ReDim presid(MR.NumRows.Used), presidf(MR.NumRows.Used)
                ' Residuals come from GetLaggedResidual in mode 0. presidf holds the previous
                ' row's residual, and at row 1 it reads presid(0), which is 0 from the ReDim.
                ' LastRow and LastResid end holding the final row's values.
                Riter = MR.CO.iter
                For RowK = RowR To MR.NumRows.Used
                    presid(RowK) = RegressionCalculations.GetLaggedResidual(0, RowK, Riter, MR, OBS, RX)
                    MR.CO.LastRow = MR.ArrayData.Row(RowK)
                    MR.CO.LastResid = presid(RowK)
                    presidf(RowK) = presid(RowK - 1)
                Next RowK


                ' Iteration 0 keeps its residuals in Resid0; later iterations fill Resid1 from row
                ' 2 using mode 1. Resid1 is sized on iteration 0 only, so that iteration must run
                ' first.
                If MR.CO.iter = 0 Then
                    ReDim MR.CO.Resid0(MR.NumRows.Used), MR.CO.Resid1(MR.NumRows.Used)
                    For RowK = 1 To MR.NumRows.Used
                        MR.CO.Resid0(RowK) = presid(RowK)
                    Next RowK
                Else
                    For RowK = 2 To MR.NumRows.Used
                        MR.CO.Resid1(RowK) = RegressionCalculations.GetLaggedResidual(1, RowK, Riter, MR, OBS, RX)
                    Next RowK
                End If

                SumX = 0.0#
                SumF = 0.0#
                Cnt = 0.0#
                For RowK = 2 To MR.NumRows.Used
                    Cnt = Cnt + 1
                    SumX = SumX + presid(RowK)
                    SumF = SumF + presidf(RowK)
                Next RowK
                SumX = SumX / Cnt
                SumF = SumF / Cnt



                ' Rho = sum(e(t)*e(t-1)) / sum(e(t-1)^2) over rows 2 onward, the least-squares
                ' slope of each residual on the one before it with no intercept. Example:
                ' residuals 1, 0.5, 0.25 give (0.5*1 + 0.25*0.5)/(1 + 0.25) = 0.5. Rho is 0 when
                ' Sxx is 0.
                Sxx = 0.0#
                Sff = 0.0#
                Mxf = 0.0#
                For RowK = 2 To MR.NumRows.Used
                    Fx = presid(RowK)
                    Ff = presidf(RowK)
                    Sxx = Sxx + Fx * Fx
                    Sff = Sff + Ff * Ff
                    Mxf = Mxf + Fx * Ff
                Next RowK

                If Math.Abs(Sxx) > 0 Then
                    Rho = Mxf / Sff
                Else
                    Rho = 0
                End If
                ' The next FitRegression call reads this value at the top and applies it to the
                ' row differences.
                MR.CO.Rho = Rho

            End If
        End Sub

        ''' <summary>
        ''' Prepares class variables fstart to fend. Each category's levels are rewritten in the
        ''' order of its CI list, numeric level text becomes Double, and the matching Vars entry
        ''' gets the level count and list. Category 0 maps to variable yend and category j &gt; 0 to
        ''' j + y0. A second loop then chooses each reference level. MLClass is used as scratch and
        ''' ends holding the clone of the last category handled by the first loop.
        ''' </summary>
        Public Sub LoadCategories(ByRef fstart As Integer, ByRef y0 As Integer, ByRef fend As Integer, ByRef yend As Integer, ByRef MLClass As LogLinearModels.MLCatType, ByRef MLModel As LogLinearModels.MdlModelType)
            'Common Routine to handle class variables.
            Dim j As Integer, i As Integer, Varin As Integer

            For j = fstart To fend
                MLClass = MLModel.Cat(j).Clone
                ' Only categories j > 0 need two levels. On failure FormError is set and the
                ' routine exits; earlier categories stay rewritten, and no reference levels are
                ' assigned.
                If MLClass.NumC < 2 And j > 0 Then
                    MLModel.FormError = "The Class variable " & MLModel.VLab(j + y0) & " has less than two levels in the data."
                    Exit Sub
                End If

                If j = 0 Then
                    Varin = yend
                Else
                    Varin = j + y0
                End If
                MLModel.Vars(Varin).NumLevels = MLClass.NumC
                ReDim MLModel.Vars(Varin).Levels(MLClass.NumC)
                ' Reads come from MLClass, the clone taken above, and writes go to MLModel.Cat(j).
                ' Example: C = (B, A) with CI = (2, 1) becomes C = (A, B).
                For i = 1 To MLClass.NumC
                    If IsNumeric(MLClass.C(MLClass.CI(i))) Then
                        MLModel.Cat(j).C(i) = SpecialFunctions.ToDouble2(MLClass.C(MLClass.CI(i)))
                    Else
                        MLModel.Cat(j).C(i) = MLClass.C(MLClass.CI(i))
                    End If
                    MLModel.Vars(Varin).Levels(i) = MLModel.Cat(j).CI(i)
                Next i
            Next j
            For j = fstart To fend
                If j = 0 Then
                    Varin = yend
                Else
                    Varin = j + y0
                End If

                ' With RefFlag = 1 the stored Ref value is compared with each level using the
                ' variable's data type, and the first match sets RefIndex.
                If MLModel.Vars(Varin).RefFlag = 1 Then
                    For i = 1 To MLModel.Cat(j).NumC
                        If DuplicateChecker.ValuesEqual(MLModel.Vars(Varin).Var.DataType, MLModel.Vars(Varin).Ref, MLModel.Cat(j).C(i)) Then
                            MLModel.Vars(Varin).RefIndex = i
                            Exit For
                        End If
                    Next i
                    ' If RefIndex is still 0 after the search, a keyword decides. LastOrdered
                    ' picks the last level. 1stMinusLast uses NumC + 1, one past the levels, with
                    ' a label built from the last level. Any other value picks the first level.
                    ' Example: levels A, B, C with LastOrdered give RefIndex 3 and Ref C.
                    If MLModel.Vars(Varin).RefIndex = 0 Then
                        'If ref level is later ordered level then reference index = this level
                        If CStr(MLModel.Vars(Varin).Ref) = "LastOrdered" Then
                            MLModel.Vars(Varin).RefIndex = MLModel.Cat(j).NumC
                            MLModel.Vars(Varin).Ref = MLModel.Cat(j).C(MLModel.Cat(j).NumC)
                        ElseIf CStr(MLModel.Vars(Varin).Ref) = "1stMinusLast" Then
                            MLModel.Vars(Varin).RefIndex = MLModel.Cat(j).NumC + 1
                            MLModel.Vars(Varin).Ref = MLModel.Cat(j).C(MLModel.Cat(j).NumC) & " (Last - 1st)"
                        Else
                            MLModel.Vars(Varin).RefIndex = 1
                            MLModel.Vars(Varin).Ref = MLModel.Cat(j).C(1)
                        End If
                    End If
                Else
                    ' Without a requested reference the last level is the reference.
                    MLModel.Vars(Varin).RefIndex = MLModel.Cat(j).NumC
                    MLModel.Vars(Varin).Ref = MLModel.Cat(j).C(MLModel.Cat(j).NumC)
                End If
                ' The chosen index is copied into the category so the two structures agree.
                MLModel.Cat(j).RefIndex = MLModel.Vars(Varin).RefIndex
            Next j

        End Sub

        ''' <summary>
        ''' Starts by switching off every term that owns no active X column. When ShowAOVD is
        ''' nonzero, it then refits the model once per remaining active term with that term switched
        ''' off, and stores the R2 in that term's R2 field on MR.Mdl. Each refit takes new clones of
        ''' MR.Mdl and MR.Mat before switching term t off.
        ''' </summary>
        Public Sub TestTermRemovals(ByRef MR As PlotStructures.MRType, ByRef Best As LogLinearModels.MRSubMDLType, ByRef MF As ZENDEZO.PanelFrm)
            'Computes the R2 of the model with each active term removed in turn.
            Dim SBegin As Integer
            Dim i As Integer
            Dim t As Integer
            Dim k As Integer
            Dim ii As Integer
            Dim Bestaod As LogLinearModels.MRSubMDLType

            'Deactivate the terms that have no active X variable.
            SBegin = 2 - MR.Mdl.NoInt
            ' SBegin is 2 with an intercept (NoInt = 0) and 1 without, so this routine leaves term
            ' 1 alone when there is an intercept. Indices hold matrix columns, which sit one below
            ' their df positions when there is an intercept; the 1 - NoInt shift converts back.
            For t = SBegin To MR.Mdl.NumTerms
                k = 0
                For i = 1 To MR.NAX
                    ii = MR.Indices(i) + (1 - MR.Mdl.NoInt)   ' To account for intercept
                    If MR.Mdl.df(ii).Term = t Then
                        k = 1
                        Exit For
                    End If
                Next i
                If k = 0 Then MR.Mdl.Terms(t).Active = 0
            Next t

            If MR.ShowAOVD <> 0 Then
                'This code must redo the entire model for each term in the model.
                Bestaod = Best.Clone


                For t = SBegin To MR.Mdl.NumTerms
                    If MR.Mdl.Terms(t).Active = 1 Then

                        StyleMapper.AppendLine(MF.RichTextBox_Notes, "Creating Model (" & t & " of " & MR.Mdl.NumTerms)
                        Bestaod.Mdl = MR.Mdl.Clone()
                        Bestaod.Mdl.Terms(t).Active = 0
                        Bestaod.Mat = MR.Mat.Clone()
                        ' BuildActiveIndex reads the clone's Active flags, so term t is left out
                        ' of the column list; ComputePartialR2 then solves on the cloned matrix.
                        Call BuildActiveIndex(MR, Bestaod)
                        MR.Mdl.Terms(t).R2 = ComputePartialR2(MR, Bestaod, MF)
                    End If
                Next t
            End If

        End Sub

        ''' <summary>
        ''' Copies the active entries of MR.Mat.Corr into one dense square array and those of
        ''' MR.Mat.CrossProduct into another, and passes each to EigenDecomposition to fill the
        ''' newly sized value and vector arrays. Corr uses positions 1 to NAX, the X columns only;
        ''' CrossProduct uses 1 to NAX1, which adds the response column. Nothing happens when there
        ''' are no active X columns, and Corr and CrossProduct must be filled before the call.
        ''' </summary>
        Public Sub ComputeEigenDecomposition(ByRef MR As PlotStructures.MRType)
            'Computes the eigenvalues and eigenvectors of the correlation and cross product matrices.
            Dim A(,) As Double
            Dim i As Integer, j As Integer, k As Integer, l As Integer
            Dim JJ As Integer, II As Integer

            If MR.NAX > 0 Then
                'First deal with the correlation matrix which includes all terms
                ReDim A(MR.NAX, MR.NAX)
                ' Rows and columns of A follow Indices order, so A is laid out in active-column
                ' order, not original column order.
                For j = 1 To MR.NAX
                    k = MR.Indices(j)
                    For i = 1 To MR.NAX
                        l = MR.Indices(i)
                        JJ = MR.IR(k, l)
                        II = MR.IC(k, l)
                        A(j, i) = MR.Mat.Corr(JJ, II)
                    Next i
                Next j

                ReDim MR.Mat.CorrEv(MR.NAX)
                ReDim MR.Mat.CorrEvC(MR.NAX, MR.NAX)
                Call MatrixPrintHelpers.EigenDecomposition(MR.NAX, 1, A, MR.Mat.CorrEv, MR.Mat.CorrEvC)
                ChartHelpers.PollForCancel()

                'Now deal with the XtX matrix

                ReDim A(MR.NAX1, MR.NAX1)

                For j = 1 To MR.NAX1
                    k = MR.Indices(j)
                    For i = 1 To MR.NAX1
                        l = MR.Indices(i)
                        JJ = MR.IR(k, l)
                        II = MR.IC(k, l)
                        A(j, i) = MR.Mat.CrossProduct(JJ, II)
                    Next i
                Next j
                ReDim MR.Mat.CrossProductEigenvalues(MR.NAX1)
                ReDim MR.Mat.CrossProductEigenvectors(MR.NAX1, MR.NAX1)
                Call MatrixPrintHelpers.EigenDecomposition(MR.NAX1, 1, A, MR.Mat.CrossProductEigenvalues, MR.Mat.CrossProductEigenvectors)

            End If

        End Sub

        ''' <summary>
        ''' Returns y minus the fitted value from the coefficients in MR.Rob.Beta for the given
        ''' iteration, over active X columns. OBS is ByRef and is filled by BuildObservation, and
        ''' callers read the row's weight and values from it afterwards. The value -1.7E+308 comes
        ''' back as a no-residual marker when RowNum is not positive or the response holds that same
        ''' marker, and callers test for it.
        ''' </summary>
        Public Function ComputeResidual(ByRef RowNum As Integer, ByRef Iter As Integer, ByRef MR As PlotStructures.MRType, ByRef OBS As AnalysisModels.MLObsType) As Double
            'Returns the residual of the row for the betas of the given iteration.
            Dim j As Integer, m As Integer
            Dim Resid As Double, yi As Double, yhat As Double

            If RowNum > 0 Then
                Call RegressionReport4.BuildObservation(RowNum, MR, OBS)
                yi = OBS.Xd(MR.MCY)
                If yi <> -1.7E+308 Then
                    ' Fitted value = Beta(iter, 0) + sum of Xd(j)*Beta(iter, j); e.g. intercept 1,
                    ' slope 2 and x = 3 give 7, so y = 9 leaves a residual of 2.
                    yhat = MR.Rob.Beta(Iter, 0)
                    For m = 1 To MR.NAX
                        j = MR.Indices(m)
                        yhat = yhat + OBS.Xd(j) * MR.Rob.Beta(Iter, j)
                    Next m
                    Resid = yi - yhat
                Else
                    Resid = -1.7E+308
                End If
            Else
                Resid = -1.7E+308
            End If
            Return Resid
        End Function

        ''' <summary>
        ''' Turns a residual into a weight for the next robust pass. u = |r| / MAD(iter) scales the
        ''' residual by the spread that ComputeRobustStats saved, and bx selects the curve. Shape 0
        ''' uses a cosine of r/(C*MAD), shape 1 uses (1 - (u/C)^2)^2, and shape 2 gives 1 up to the
        ''' limit and C/u beyond it. Past RobustLimit(iter) every other shape gives 0, and the
        ''' no-residual marker also gets 0. MAD(iter) is a divisor, so it must be nonzero.
        ''' </summary>
        Public Function ComputeRobustWeight(ByRef Resid As Double, ByRef Iter As Integer, ByRef MR As PlotStructures.MRType) As Double
            'Returns the robust weight of a residual.
            Dim u As Double, Wt As Double, Scale As Double, z As Double

            If Resid = -1.7E+308 Then
                Wt = 0
            Else
                Scale = MR.Rob.C * MR.Rob.MAD(Iter)
                u = Math.Abs(Resid) / MR.Rob.MAD(Iter)
                ' RobustLimit is |C|*pi for shape 0 and |C| otherwise. Example for shape 2 with C
                ' = 2: u = 4 gives weight 0.5, and u = 1 gives 1.
                If u > MR.Rob.RobustLimit(Iter) Then
                    Select Case MR.Rob.bx
                        Case 0
                            Wt = 0
                        Case 1
                            Wt = 0
                        Case 2
                            Wt = MR.Rob.C / u
                        Case Else
                            Wt = 0
                    End Select
                ElseIf u = 0 Then
                    Wt = 1
                Else
                    Select Case MR.Rob.bx
                        Case 0   'Andrews sine
                            ' For shape 0, |z| = u/C, so with positive C this pi cutoff matches
                            ' the C*pi limit tested above.
                            z = Resid / Scale
                            If Math.Abs(z) <= 3.14159265358979 Then
                                Wt = Math.Abs(1 + Math.Cos(z))
                            Else
                                Wt = 0
                            End If
                        Case 1   'Tukey biweight
                            ' Example with C = 4: u = 2 gives z = 0.5, then 1 - 0.25 = 0.75, so
                            ' the weight is 0.5625; at u = C the weight reaches 0.
                            z = u / MR.Rob.C
                            z = 1 - z * z
                            Wt = z * z
                        Case 2   'Huber
                            Wt = 1
                        Case Else
                            Wt = 1
                    End Select
                End If
            End If
            Return Wt
        End Function

        ''' <summary>
        ''' Builds subM.i, the list of matrix columns whose owning term is Active in subM.Mdl, and
        ''' sets subM.NumActiveXs to the number of X columns in it. df positions 1 to MC - NoInt are
        ''' scanned; column = position + NoInt - 1, stored in slot count + NoInt - 1, and the
        ''' response column MC follows the last X. Example with an intercept, MC = 4 and positions
        ''' 1, 2 and 4 active: i(0) = 0, i(1) = 1, i(2) = 3, i(3) = 4, NumActiveXs = 2.
        ''' </summary>
        Public Sub BuildActiveIndex(ByRef MR As PlotStructures.MRType, ByRef subM As LogLinearModels.MRSubMDLType)
            Dim NumCols As Integer
            Dim NoIntFlag As Integer
            Dim i As Integer, k As Integer, j As Integer

            'Adjust the list of terms to be considered.
            NumCols = MR.MC
            NoIntFlag = MR.Mdl.NoInt
            k = NoIntFlag - 1
            j = 0
            ReDim subM.i(NumCols)
            For i = 1 To NumCols - NoIntFlag
                If subM.Mdl.Terms(subM.Mdl.df(i).Term).Active <> 0 Then
                    j = j + 1
                    subM.i(j + k) = i + k
                End If
            Next i
            subM.NumActiveXs = j + k
            ' j + NoInt equals NumActiveXs + 1, the slot where ComputePartialR2 and
            ' CopyActiveIndex look for the response.
            subM.i(j + NoIntFlag) = NumCols

        End Sub

        ''' <summary>
        ''' Sets the column counts and index maps that every fitting routine here depends on, so it
        ''' must run before them. MC is NumXs with an intercept and NumXs + 1 without. The response
        ''' is column MC, the X columns are 1 to MC - 1, and Indices starts as the identity over 1
        ''' to NAX1, ending at the response, with slot 0 left at 0. IR/IC are filled from
        ''' MapTriangularIndex for every pair from 0 to MC, and MapTriangularIndexSafe for (MC, MC)
        ''' gives the bounds used to size the matrices.
        ''' </summary>
        Public Sub InitializeDimensions(ByRef MR As PlotStructures.MRType, ByRef MF As ZENDEZO.PanelFrm)
            'Builds the the matrix of variables to be computed
            'and the associated indexing matrix.
            Dim i As Integer, K As Integer, N As Integer, JJ As Integer

            If MR.Mdl.NoInt = 0 Then
                MR.MC = MR.Mdl.NumXs
            Else
                MR.MC = MR.Mdl.NumXs + 1
            End If

            MR.NX = MR.MC - 1  'N X VARIABLES OTHER THAN CONSTANT
            MR.NAX = MR.NX 'NUMBER ACTIVE X VARIABLES
            MR.MCY = MR.MC
            MR.NAX1 = MR.NAX + 1
            ReDim MR.Indices(MR.NAX1)                       'ARRAY THAT POINTS TO THE ACTIVE VARIABLES
            For i = 1 To MR.NAX1
                MR.Indices(i) = i
            Next i
            Call MatrixPrintHelpers.MapTriangularIndexSafe(MR.MC, MR.MC, MR.MaxRIndex, MR.MaxCIndex)

            'Row and column index arrays
            ReDim MR.IC(MR.MC, MR.MC), MR.IR(MR.MC, MR.MC)

            For N = 0 To MR.MC
                For K = 0 To MR.MC
                    Call MatrixPrintHelpers.MapTriangularIndex(N, K, i, JJ)
                    MR.IR(N, K) = i
                    MR.IC(N, K) = JJ
                Next K
            Next N
        End Sub

        ''' <summary>
        ''' Solves the submodel whose columns are listed in subM.i and returns R2 = SSR / MR.SST,
        ''' where SSR = sum of Beta(k) times the unreduced response cross product of column k. The
        ''' active block of subM.Mat.DataMatrix is first copied to ConstraintMatrix, because
        ''' elimination then overwrites DataMatrix in place; the callers here pass a new clone of
        ''' MR.Mat each time. Returns 0 when SST is not positive.
        ''' </summary>
        Public Function ComputePartialR2(ByRef MR As PlotStructures.MRType, ByRef subM As LogLinearModels.MRSubMDLType, ByRef MF As ZENDEZO.PanelFrm) As Double
            'Solves the submodel and returns its R2.
            Dim i As Integer, j As Integer, k As Integer, l As Integer, m As Integer, M1 As Integer
            Dim NumCols As Integer, NumX As Integer, YCol As Integer
            Dim IRkk As Integer, ICkk As Integer, IRlk As Integer, ICLK As Integer
            Dim IRij As Integer, ICij As Integer, IRjk As Integer, ICjk As Integer
            Dim IRii As Integer, ICii As Integer, IRiy As Integer, ICiy As Integer
            Dim AX1 As Double
            Dim R2 As Double
            Dim SSR As Double = 0

            ReDim subM.Mat.Beta(MR.MC)
            NumCols = subM.NumActiveXs + 1
            NumX = subM.NumActiveXs
            ' The response is taken from slot NumActiveXs + 1, where BuildActiveIndex and
            ' BuildActiveTermIndex both put it.
            YCol = subM.i(NumCols)

            'Copy the active part of the matrix
            For i = 1 To NumCols
                k = subM.i(i)
                For j = i To NumCols
                    m = subM.i(j)
                    IRij = MR.IR(k, m)
                    ICij = MR.IC(k, m)
                    subM.Mat.ConstraintMatrix(IRij, ICij) = subM.Mat.DataMatrix(IRij, ICij)
                Next j
            Next i

            ChartHelpers.PollForCancel()

            ' Same elimination and back substitution as the full fits, over slots 1 to NumCols of
            ' subM.i; slot 0 is not read.
            For k = 2 To NumCols
                m = subM.i(k)
                For j = 1 To k - 1
                    l = subM.i(j)
                    IRkk = MR.IR(l, l)
                    ICkk = MR.IC(l, l)
                    If subM.Mat.DataMatrix(IRkk, ICkk) <= GlobalSettings.ChartScale Then
                        subM.Mat.DataMatrix(IRkk, ICkk) = 0#
                        AX1 = 0#
                    Else
                        IRlk = MR.IR(m, l)
                        ICLK = MR.IC(m, l)
                        AX1 = subM.Mat.DataMatrix(IRlk, ICLK) / subM.Mat.DataMatrix(IRkk, ICkk)
                    End If
                    For i = k To NumCols
                        M1 = subM.i(i)
                        IRij = MR.IR(M1, m)
                        ICij = MR.IC(M1, m)
                        IRjk = MR.IR(M1, l)
                        ICjk = MR.IC(M1, l)
                        subM.Mat.DataMatrix(IRij, ICij) = subM.Mat.DataMatrix(IRij, ICij) - subM.Mat.DataMatrix(IRjk, ICjk) * AX1
                    Next i
                Next j
            Next k

            ChartHelpers.PollForCancel()

            For i = NumX To 1 Step -1
                k = subM.i(i)
                IRii = MR.IR(k, k)
                ICii = MR.IC(k, k)
                subM.Mat.Beta(k) = 0
                If subM.Mat.DataMatrix(IRii, ICii) <= GlobalSettings.ChartScale Then
                    subM.Mat.DataMatrix(IRii, ICii) = 0#
                Else
                    IRiy = MR.IR(YCol, k)
                    ICiy = MR.IC(YCol, k)
                    subM.Mat.Beta(k) = subM.Mat.DataMatrix(IRiy, ICiy) / subM.Mat.DataMatrix(IRii, ICii)
                    If i <> NumX Then
                        l = i + 1
                        For j = l To NumX
                            m = subM.i(j)
                            IRij = MR.IR(m, k)
                            ICij = MR.IC(m, k)
                            subM.Mat.Beta(k) = subM.Mat.Beta(k) - subM.Mat.Beta(m) * subM.Mat.DataMatrix(IRij, ICij) / subM.Mat.DataMatrix(IRii, ICii)
                        Next j
                    End If
                End If
            Next i

            ChartHelpers.PollForCancel()

            For i = 1 To NumX
                k = subM.i(i)
                If Math.Abs(subM.Mat.Beta(k)) < GlobalSettings.ChartScale Then subM.Mat.Beta(k) = 0
                IRiy = MR.IR(YCol, k)
                ICiy = MR.IC(YCol, k)
                ' Example: one X with pivot 10 and response cross product 20 gives Beta = 2 and
                ' SSR = 2*20 = 40; with SST = 50, R2 = 0.8.
                SSR = SSR + subM.Mat.Beta(k) * subM.Mat.ConstraintMatrix(IRiy, ICiy)
            Next i

            If MR.SST > 0 Then
                R2 = SSR / MR.SST
            Else
                R2 = 0
            End If
            Return R2
        End Function

        ''' <summary>
        ''' Makes a submodel's column list the active list of MR: NAX becomes its X count, and
        ''' Indices takes its slots 1 to NAX1, which end with the response column. The ReDim leaves
        ''' Indices(0) at 0, the intercept slot that the coefficient loops read.
        ''' </summary>
        Public Sub CopyActiveIndex(ByRef MR As PlotStructures.MRType, ByRef subM As LogLinearModels.MRSubMDLType)
            Dim i As Integer

            MR.NAX = subM.NumActiveXs
            MR.NAX1 = MR.NAX + 1
            MR.MCY = MR.MC
            ReDim MR.Indices(MR.NAX1)
            For i = 1 To MR.NAX1
                MR.Indices(i) = subM.i(i)
            Next i
        End Sub

        ''' <summary>
        ''' Counts one line per entry from FirstIndex to LastIndex, plus one more for each label
        ''' longer than MaxLen, with labels read through Order. Example: lengths 5, 12 and 8 with
        ''' MaxLen 10 give 4; FirstIndex above LastIndex gives 0. The arguments take LastIndex
        ''' before FirstIndex.
        ''' </summary>
        Public Function CountLongLabelsInRange(ByVal LastIndex As Integer, ByVal FirstIndex As Integer, ByVal Order() As Integer, ByVal Labels() As String, ByVal MaxLen As Integer) As Integer
            'Counts the lines needed, with a second line for each long label.
            Dim NumLines As Integer = 0
            Dim i As Integer

            For i = FirstIndex To LastIndex
                NumLines = NumLines + 1
                If Len(Labels(Order(i))) > MaxLen Then
                    NumLines = NumLines + 1
                End If
            Next i
            Return NumLines
        End Function

        ''' <summary>
        ''' Same count as CountLongLabelsInRange, but Labels is indexed by position directly.
        ''' </summary>
        Public Function CountLongLabels(ByVal LastIndex As Integer, ByVal FirstIndex As Integer, ByVal Labels() As String, ByVal MaxLen As Integer) As Integer
            'Counts the lines needed, with a second line for each long label.
            Dim NumLines As Integer = 0
            Dim i As Integer

            For i = FirstIndex To LastIndex
                NumLines = NumLines + 1
                If Len(Labels(i)) > MaxLen Then
                    NumLines = NumLines + 1
                End If
            Next i
            Return NumLines
        End Function

        ''' <summary>
        ''' One pass of iteratively reweighted least squares. On iteration 0 each row gets its own
        ''' weight; later iterations multiply that weight by the robust weight of the row's residual
        ''' under the previous iteration's coefficients and spread. Rows go into the same running
        ''' weighted means and centered cross products as FitRegression, without the lag transform,
        ''' then elimination and back substitution solve them and the coefficients are saved in
        ''' rob.Beta for this iteration. ComputeRobustStats must run for this iteration before the
        ''' next pass, because ComputeRobustWeight reads MAD and RobustLimit at iter - 1.
        ''' </summary>
        Public Sub FitRobustRegression(ByRef MR As PlotStructures.MRType, ByRef MF As ZENDEZO.PanelFrm)
            'Build the XPX' Matrix for Multiple Linear Regression

            Dim m As Integer, j As Integer, i As Integer, k As Integer, l As Integer, M1 As Integer
            Dim i1 As Integer, L1 As Integer
            Dim RowK As Integer
            Dim RX1 As Integer
            Dim PrevIter As Integer
            Dim yhat As Double
            Dim Wt1 As Double
            Dim A2 As Double
            Dim xw As Double
            Dim BtXp As Double
            Dim OBS As AnalysisModels.MLObsType
            Dim statvar As MsgBoxResult
            Dim IRk As Integer, ICk As Integer
            Dim MaxR As Integer, MaxC As Integer
            Dim IRkk As Integer, ICkk As Integer, IRlk As Integer, ICLK As Integer
            Dim IRij As Integer, ICij As Integer, IRjk As Integer, ICjk As Integer
            Dim IRii As Integer, ICii As Integer, IRiy As Integer, ICiy As Integer
            Dim AX1 As Double, PCCHANGE As Double


            MR.BuiltFlag = 0
            MR.Warning = ""

            ' Only these matrices and Mean are resized here; the other Mat arrays and the rob
            ' arrays indexed by iter must already exist.
            ReDim MR.Mat.ScaledMatrix(MR.MaxRIndex, MR.MaxCIndex)
            ReDim MR.Mat.DataMatrix(MR.MaxRIndex, MR.MaxCIndex)
            ReDim MR.Mat.Mean(MR.MC)


            MR.N = 0
            MR.SumWeights = 0
            MR.rob.MaxWeight = 0

            'This routine is based on an incremental weighting procedure
            'So, for iterative methods such as robust regression
            '     the regression is redone by properly weighting the points.

            For RowK = 1 To MR.NumRows.Used
                RX1 = MR.ArrayData.Row(RowK)
                If RowK Mod 500 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(MF.RichTextBox_Notes, Chr(13) & Chr(10) & "Processing Row Number: " & RX1)
                End If
                ' ComputeResidual fills OBS as a side effect, and iteration 0 calls
                ' BuildObservation directly, so OBS holds the current row in both branches. yhat
                ' here holds the residual, not a fitted value.
                If MR.rob.iter > 0 Then
                    PrevIter = MR.rob.iter - 1
                    yhat = ComputeResidual(RX1, PrevIter, MR, OBS)
                    ' A missing residual gives weight 0. The row still increments N below, but
                    ' with weight 0 BtXp is 0, so no mean or cross product changes.
                    If yhat <> -1.7E+308 Then
                        Wt1 = ComputeRobustWeight(yhat, PrevIter, MR)
                    Else
                        Wt1 = 0
                    End If
                Else
                    Call RegressionReport4.BuildObservation(RX1, MR, OBS)
                    Wt1 = 1
                End If

                ' MaxWeight tracks the robust factor alone, before the row's own weight is
                ' applied.
                If Wt1 > MR.rob.MaxWeight Then MR.rob.MaxWeight = Wt1
                Wt1 = OBS.Weight * Wt1
                MR.N = MR.N + 1
                A2 = MR.SumWeights
                MR.SumWeights = MR.SumWeights + Wt1

                ' Same running update as FitRegression, on raw values: BtXp is the mean shift, and
                ' each pair (j, k), with k at or after j in the list, gains W(n-1)*BtXp*(x(k) -
                ' old mean of k).
                For i = 1 To MR.NAX1
                    j = MR.Indices(i)
                    xw = OBS.Xd(j)
                    BtXp = 0

                    If MR.N > 1 Then
                        If MR.SumWeights > 0 Then BtXp = Wt1 * (xw - MR.Mat.Mean(j)) / MR.SumWeights
                        MR.Si = A2 * BtXp  'A2 = Si from prior sum of Wt's
                        For L1 = i To MR.NAX1
                            k = MR.Indices(L1)
                            IRk = MR.IR(k, j)
                            ICk = MR.IC(k, j)
                            MR.Mat.ScaledMatrix(IRk, ICk) = MR.Mat.ScaledMatrix(IRk, ICk) + MR.Si * (OBS.Xd(k) - MR.Mat.Mean(k))
                        Next L1
                    Else
                        If MR.SumWeights > 0 Then BtXp = Wt1 * (xw - MR.Mat.Mean(j)) / MR.SumWeights
                    End If
                    MR.Mat.Mean(j) = MR.Mat.Mean(j) + BtXp
                Next i
            Next RowK

            If MR.N > 0 And MR.SumWeights > 0 Then
                MR.BuiltFlag = 1
            End If

            ' Rows that got weight 0 are still counted here.
            MR.DFe = MR.N + MR.Mdl.NoInt - MR.NAX1       'Sets the Error DF

            'Check that model is sure to be of full rank (i.e. no missing vars etc.)
            MR.ErrorSpec = 0
            For i = 1 To MR.NAX1
                j = MR.Indices(i)
                IRk = MR.IR(j, j)
                ICk = MR.IC(j, j)

                ' A near-zero diagonal stops the pass with ErrorSpec = 1; the message naming the
                ' column appears only when BT.Active is 0.
                If MR.Mat.ScaledMatrix(IRk, ICk) < GlobalSettings.ChartScale Then
                    If MR.BT.Active = 0 Then
                        statvar = MsgBox("The variable  " & MR.Mdl.df(j).Label & "  appears to be either missing completely and has been omitted from the Analysis OR is linearly dependent on the other variables.")
                    End If
                    MR.ErrorSpec = 1

                    Exit Sub
                End If
            Next i

            ChartHelpers.PollForCancel()

            'Adjust the A matrix for the current iteration:

            If MR.Mdl.NoInt = 0 Then
                ' Same intercept handling as FitRegression: with an intercept the centered matrix
                ' is copied as it is, and when NoInt is 1 the raw cross products are rebuilt.
                Call MatrixPrintHelpers.MapTriangularIndexSafe(MR.MC, MR.MC, MaxR, MaxC)
                Call MatrixPrintHelpers.CopyRowsThresholded(1, MaxR, 1, MaxC, MR.Mat.ScaledMatrix, MR.Mat.DataMatrix, 0)
            Else
                For k = 1 To MR.NAX1
                    i1 = MR.Indices(k)   'X variable in column k
                    For j = 1 To MR.NAX1
                        m = MR.Indices(j) 'X variable in column row j
                        IRk = MR.IR(m, i1)
                        ICk = MR.IC(m, i1)
                        MR.Mat.DataMatrix(IRk, ICk) = MR.Mat.ScaledMatrix(IRk, ICk) + MR.SumWeights * MR.Mat.Mean(m) * MR.Mat.Mean(i1)
                    Next j
                Next k
            End If  '  end of the noint ifs

            ChartHelpers.PollForCancel()
            MR.NNr = MR.IR(MR.MC, MR.MC)
            MR.NNc = MR.IC(MR.MC, MR.MC)
            ReDim MR.Mat.Beta(MR.MC)


            If MR.ErrorSpec = 0 Then
                MR.Warning = ""

                'Complete the back solution on the pivoted matrix
                If MR.N < MR.NAX + 1 Then
                    statvar = MsgBox(GlobalSettings.UpdateMessages(447))
                Else
                    ChartHelpers.PollForCancel()
                    ' Elimination and back substitution repeat those in FitRegression, with the
                    ' response as the last column in Indices.
                    For k = 2 To MR.NAX1
                        m = MR.Indices(k)
                        For j = 1 To k - 1
                            l = MR.Indices(j)
                            ' The pivot diagonal "PD"
                            IRkk = MR.IR(l, l)
                            ICkk = MR.IC(l, l)

                            If MR.Mat.DataMatrix(IRkk, ICkk) <= GlobalSettings.ChartScale Then
                                MR.Mat.DataMatrix(IRkk, ICkk) = 0
                                AX1 = 0
                                MR.Warning = "Missing rows of X variable " & MR.Mdl.XLab(l) & " were not considered in building this regression model"
                            Else
                                IRlk = MR.IR(m, l)
                                ICLK = MR.IC(m, l)
                                AX1 = MR.Mat.DataMatrix(IRlk, ICLK) / MR.Mat.DataMatrix(IRkk, ICkk)
                            End If

                            For i = k To MR.NAX1
                                M1 = MR.Indices(i)
                                IRij = MR.IR(M1, m)
                                ICij = MR.IC(M1, m)

                                IRjk = MR.IR(M1, l)
                                ICjk = MR.IC(M1, l)
                                MR.Mat.DataMatrix(IRij, ICij) = MR.Mat.DataMatrix(IRij, ICij) - MR.Mat.DataMatrix(IRjk, ICjk) * AX1
                            Next i

                        Next j
                    Next k

                    ChartHelpers.PollForCancel()

                    For i = MR.NAX To 1 Step -1
                        j = MR.Indices(i)
                        IRii = MR.IR(j, j)
                        ICii = MR.IC(j, j)
                        MR.Mat.Beta(j) = 0
                        If MR.Mat.DataMatrix(IRii, ICii) <= GlobalSettings.ChartScale Then
                            MR.Mat.DataMatrix(IRii, ICii) = 0
                        Else
                            IRiy = MR.IR(MR.MCY, j)
                            ICiy = MR.IC(MR.MCY, j)
                            MR.Mat.Beta(j) = MR.Mat.DataMatrix(IRiy, ICiy) / MR.Mat.DataMatrix(IRii, ICii)              'solve for the x variable(the key output)
                            If i <> MR.NAX Then
                                For k = i + 1 To MR.NAX
                                    l = MR.Indices(k)
                                    IRij = MR.IR(l, j)
                                    ICij = MR.IC(l, j)
                                    MR.Mat.Beta(j) = MR.Mat.Beta(j) - (MR.Mat.Beta(l) * MR.Mat.DataMatrix(IRij, ICij) / MR.Mat.DataMatrix(IRii, ICii))
                                Next k
                            End If
                        End If

                    Next i

                    ChartHelpers.PollForCancel()

                    'Compute the intercept beta(0) and adjust small betas to values of 0.

                    MR.Mat.Beta(0) = MR.Mat.Mean(MR.MCY)
                    For i = 1 To MR.NAX
                        j = MR.Indices(i)
                        If Math.Abs(MR.Mat.Beta(j)) < GlobalSettings.ChartScale Then MR.Mat.Beta(j) = 0
                        MR.Mat.Beta(0) = (MR.Mat.Beta(0) - (MR.Mat.Mean(j) * MR.Mat.Beta(j)))

                    Next i

                    If MR.Mdl.NoInt = 1 Or Math.Abs(MR.Mat.Beta(0)) < GlobalSettings.ChartScale Then MR.Mat.Beta(0) = 0

                    'Compute the maxchange from previous iteration
                    MR.rob.MaxChange(MR.rob.iter) = 0
                    If MR.rob.iter > 0 Then
                        For i = 0 To MR.NAX
                            j = MR.Indices(i)
                            If Math.Abs(MR.rob.LastBeta(j)) > GlobalSettings.ChartScale Then
                                PCCHANGE = 100 * Math.Abs((MR.Mat.Beta(j) - MR.rob.LastBeta(j)) / MR.rob.LastBeta(j))
                            ElseIf Math.Abs(MR.Mat.Beta(j)) > GlobalSettings.ChartScale Then
                                PCCHANGE = 1
                            Else
                                PCCHANGE = 0
                            End If
                            If MR.rob.MaxChange(MR.rob.iter) < PCCHANGE Then MR.rob.MaxChange(MR.rob.iter) = PCCHANGE
                        Next i
                    Else
                        ' Iteration 0 records -1.7E+308 as MaxChange, where FitRegression records
                        ' 100.
                        MR.rob.MaxChange(MR.rob.iter) = -1.7E+308
                    End If

                    'Save the Betas for the current iteration.

                    For i = 0 To MR.NAX
                        ' The row rob.Beta(iter, ·) saved here is what ComputeResidual reads in
                        ' ComputeRobustStats and, as PrevIter, on the next pass.
                        j = MR.Indices(i)
                        MR.rob.LastBeta(j) = MR.Mat.Beta(j)
                        MR.rob.Beta(MR.rob.iter, j) = MR.Mat.Beta(j)
                    Next i

                End If
            End If

        End Sub

        ''' <summary>
        ''' Computes the spread statistics that weight the next robust pass, from residuals under
        ''' the current iteration's coefficients. Every residual that is not the no-residual marker
        ''' is kept, and their median is the center. MAD(iter) is the median absolute deviation from
        ''' that center divided by Cs, and RobustLimit(iter) comes from C. R25 to R100 end as the
        ''' quartiles and maximum of the absolute residuals. With no residual at all, FormError is
        ''' set and this iteration's statistics are left unchanged.
        ''' </summary>
        Public Sub ComputeRobustStats(ByRef MR As PlotStructures.MRType, ByRef MF As ZENDEZO.PanelFrm)
            Dim Resid() As Double
            Dim sResid() As Double
            Dim yhat As Double
            Dim j As Integer
            Dim k As Integer
            Dim m As Integer
            Dim EAD As Double
            Dim RX As AnalysisModels.MLObsType

            'Initialize the variables

            ReDim Resid(MR.Nobs), sResid(MR.Nobs)
            j = 0

            'Compute the residuals
            For m = 1 To MR.NumRows.Used
                k = MR.ArrayData.Row(m)
                If m Mod 400 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(MF.RichTextBox_Notes, Chr(13) & Chr(10) & "Processing Row Number: " & k)
                End If
                yhat = ComputeResidual(k, MR.rob.iter, MR, RX)
                If yhat <> -1.7E+308 Then
                    j = j + 1
                    Resid(j) = yhat
                End If
            Next m

            If j < 1 Then
                MR.rob.FormError = "Residuals not found. Errors may exist in the user weights."
                Exit Sub
            End If

            'Sort the residuals and find the center
            Call ArraySorter.SortLeadingDoubles(j, Resid)

            ' Quantile rule used throughout: the average of entries Int(p*j + 0.75) and Int(p*j +
            ' 1) of the sorted list. For p = 0.5 and j = 5 both are entry 3; j = 4 gives entries 2
            ' and 3; p = 0.25 with j = 4 gives entries 1 and 2.
            EAD = (Resid(Int(0.5 * j + 0.75)) + Resid(Int(0.5 * j + 1))) / 2

            For m = 1 To j
                sResid(m) = Math.Abs(Resid(m))
            Next m
            Call ArraySorter.SortLeadingDoubles(j, sResid)

            ' These first quartiles come from the signed residuals and serve only as the fallback
            ' for a zero MAD; they are overwritten with absolute-residual quartiles at the end.
            MR.rob.R25(MR.rob.iter) = (Resid(Int(0.25 * j + 0.75)) + Resid(Int(0.25 * j + 1))) / 2
            MR.rob.R50(MR.rob.iter) = (Resid(Int(0.5 * j + 0.75)) + Resid(Int(0.5 * j + 1))) / 2
            MR.rob.R75(MR.rob.iter) = (Resid(Int(0.75 * j + 0.75)) + Resid(Int(0.75 * j + 1))) / 2
            MR.rob.R100(MR.rob.iter) = Resid(j)
            ' RobustLimit is the cutoff on u in ComputeRobustWeight.
            Select Case MR.rob.bx
                Case 0   'Andrews sine
                    MR.rob.RobustLimit(MR.rob.iter) = Math.Abs(MR.rob.C * 3.14159265358979)
                Case Else
                    MR.rob.RobustLimit(MR.rob.iter) = Math.Abs(MR.rob.C)
            End Select

            'Compute the MAD

            For m = 1 To j
                ' Example: residuals -2, 0, 1, 3, 10 have center 1, and their absolute deviations
                ' sort to 0, 1, 2, 3, 9, giving a MAD of 2 before the division by Cs.
                Resid(m) = Math.Abs(Resid(m) - EAD)
            Next m
            Call ArraySorter.SortLeadingDoubles(j, Resid)

            MR.rob.MAD(MR.rob.iter) = (Resid(Int(0.5 * j + 0.75)) + Resid(Int(0.5 * j + 1))) / 2

            ' When the middle absolute deviations are 0, MAD falls back to the mean of the signed
            ' first and third quartiles, so ComputeRobustWeight gets a nonzero divisor unless that
            ' mean is also 0.
            If MR.rob.MAD(MR.rob.iter) = 0 Then MR.rob.MAD(MR.rob.iter) = (MR.rob.R25(MR.rob.iter) + MR.rob.R75(MR.rob.iter)) / 2
            MR.rob.MAD(MR.rob.iter) = MR.rob.MAD(MR.rob.iter) / MR.rob.Cs

            'Quartiles of the absolute residuals
            MR.rob.R25(MR.rob.iter) = (sResid(Int(0.25 * j + 0.75)) + sResid(Int(0.25 * j + 1))) / 2
            MR.rob.R50(MR.rob.iter) = (sResid(Int(0.5 * j + 0.75)) + sResid(Int(0.5 * j + 1))) / 2
            MR.rob.R75(MR.rob.iter) = (sResid(Int(0.75 * j + 0.75)) + sResid(Int(0.75 * j + 1))) / 2
            MR.rob.R100(MR.rob.iter) = sResid(j)

        End Sub

        ''' <summary>
        ''' Searches for a model of up to SSMaxVars terms with the highest R2. Forward selection
        ''' adds, at each size, the eligible term whose submodel scores best, and with SSType 2 a
        ''' swap pass then tries replacing terms while R2 improves. Every candidate is indexed with
        ''' BuildActiveTermIndex from MR.Status and scored by ComputePartialR2 on a new clone of
        ''' MR.Mat. Steps go to MR.PD, the best R2 per size goes to MR.PS, and Best receives the
        ''' final submodel. Sums, correlations and the rank check run first, and nothing else
        ''' happens if they set ErrorSpec.
        ''' </summary>
        Public Sub RunBestSubsets(ByRef MR As PlotStructures.MRType, ByRef Best As LogLinearModels.MRSubMDLType, ByRef MF As ZENDEZO.PanelFrm)


            'Initialize the conditions for the best model.
            Call RegressionCalculations.AccumulateSums(MR, MF)
            Call RegressionCalculations.ComputeCorrelations(MR, MF)
            Call RegressionReport4.CheckModelRank(MR, MF)

            Dim temp As LogLinearModels.MRSubMDLType, subM As LogLinearModels.MRSubMDLType
            Dim R2CheckBest As Double
            Dim bestTerm As Integer
            Dim i As Integer, k As Integer, j As Integer, L1 As Integer
            Dim tempcheck As Integer, tk As Integer
            Dim NFilt As Integer

            If MR.ErrorSpec = 0 Then
                ReDim MR.Status(MR.Mdl.NumTerms)
                ' The size limit cannot exceed the number of terms.
                If MR.SSMaxVars > MR.Mdl.NumTerms Then MR.SSMaxVars = MR.Mdl.NumTerms

                ' PD starts with room for 100 steps; RecordStepDetail grows both PD and NFilt as
                ' needed.
                NFilt = 100
                MR.iPD = 0

                ReDim MR.PD(NFilt)

                ReDim MR.PS(MR.SSMaxVars + 1)   'Best R-squared for each size of model
                Best.Mdl = MR.Mdl.Clone()
                Best.Mat = MR.Mat.Clone()
                subM = Best.Clone()
                ' R2CheckBest is not reset between sizes, so a candidate at any size must beat the
                ' best R2 seen so far to be kept.
                R2CheckBest = 0
                For L1 = 1 To MR.SSMaxVars
                    bestTerm = 0

                    'Find the term whose addition gives the highest R2
                    For i = MR.Mdl.Intercept + 1 To MR.Mdl.NumTerms
                        ' Each eligible term is switched on in both MR.Status and subM, scored,
                        ' then switched off again at the end of its test, so only the winner is
                        ' switched back on afterwards.
                        If ModelFitting.IsTermSubsetActive(i, MR.Hierarchical, MR.Mdl, MR.Status) = 1 Then
                            MR.Status(i) = 1
                            subM.Mdl.Terms(i).Active = 1
                            Call BuildActiveTermIndex(MR, subM)

                            subM.Mat = MR.Mat.Clone()
                            subM.R2 = ComputePartialR2(MR, subM, MF)

                            ' With an intercept, the first scored candidate also logs a starting
                            ' step 1 and a size-1 summary with R2 0.
                            If MR.iPD = 0 And MR.Mdl.Intercept = 1 Then
                                MR.iPD = 1
                                Call RecordStepDetail(NFilt, MR.iPD, 1, 1, 0, 0, 1, 1, MR.PD)
                                Call RecordStepSummary(1, 0, 1, 1, MR.PS)
                            End If

                            If R2CheckBest < subM.R2 Then
                                R2CheckBest = subM.R2
                                bestTerm = i
                                Call RecordStepSummary(L1, subM.R2, L1, subM.NumActiveXs, MR.PS)
                                temp = subM.Clone

                            End If

                            MR.Status(i) = 0
                            subM.Mdl.Terms(i).Active = 0

                        End If
                    Next i

                    ' When no candidate improves R2, the best submodel kept in temp is restored
                    ' and the search stops early.
                    If bestTerm = 0 Then
                        subM = temp.Clone
                        Exit For
                    End If

                    MR.iPD = MR.iPD + 1 'Params: index, action , varin, varout, r2, mx, numterms
                    ' The winner is logged as action 1 with the running step number, then made
                    ' permanent in MR.Status and in subM, which is taken from temp.
                    Call RecordStepDetail(NFilt, MR.iPD, 1, bestTerm, 0, R2CheckBest, subM.NumActiveXs, L1, MR.PD)

                    subM = temp.Clone()
                    MR.Status(bestTerm) = 1
                    subM.Mdl.Terms(bestTerm).Active = 1
                    ' Swap pass: each term j that CanAddTerm accepts is switched off, and each
                    ' other eligible term k is tried in its place. The first k whose R2 beats the
                    ' best is kept and logged as action 2, with k in and j out, and no further k
                    ' is tried. If none helps, j is switched back on. The pass repeats until a
                    ' full sweep makes no swap.
                    If subM.NumActiveXs > 1 And MR.SSType = 2 Then
                        'Try swapping each term for another one
                        Do
                            tempcheck = 0
                            For j = MR.Mdl.Intercept + 1 To MR.Mdl.NumTerms
                                If ModelFitting.CanAddTerm(j, MR.Hierarchical, MR.Mdl, MR.Status) = 1 Then
                                    tk = 0
                                    MR.Status(j) = 0
                                    subM.Mdl.Terms(j).Active = 0
                                    For k = MR.Mdl.Intercept + 1 To MR.Mdl.NumTerms
                                        If ModelFitting.IsTermSubsetActive(k, MR.Hierarchical, MR.Mdl, MR.Status) = 1 And k <> j Then
                                            MR.Status(k) = 1
                                            subM.Mdl.Terms(k).Active = 1

                                            Call BuildActiveTermIndex(MR, subM)

                                            subM.Mat = MR.Mat.Clone()
                                            subM.R2 = ComputePartialR2(MR, subM, MF)

                                            ' Place Highest R2 into temp.
                                            If R2CheckBest < subM.R2 Then
                                                temp = subM.Clone
                                                R2CheckBest = subM.R2
                                                tk = k
                                                tempcheck = 1

                                                Call RecordStepSummary(L1, subM.R2, L1, subM.NumActiveXs, MR.PS)
                                                MR.iPD = MR.iPD + 1

                                                Call RecordStepDetail(NFilt, MR.iPD, 2, k, j, subM.R2, subM.NumActiveXs, L1, MR.PD)
                                                Exit For
                                            Else
                                                ' A failed candidate is undone, and subM is reset
                                                ' from temp, the best submodel so far.
                                                MR.Status(k) = 0
                                                subM.Mdl.Terms(k).Active = 0
                                                subM = temp.Clone
                                            End If

                                        End If
                                    Next k
                                    If tk = 0 Then
                                        MR.Status(j) = 1
                                        subM.Mdl.Terms(j).Active = 1
                                    End If
                                End If
                            Next j
                        Loop While tempcheck = 1

                    End If  'subM.NumActiveXs > 1
                    subM.R2Best = R2CheckBest

                Next L1
                ' The final submodel is rescored on a new matrix; subM.i is Nothing only if no
                ' index was ever built, and then R2 is 0.
                subM = temp.Clone

                subM.Mat = MR.Mat.Clone()
                If subM.i Is Nothing Then
                    subM.R2 = 0
                Else     '  Update value of R2-submodel
                    subM.R2 = ComputePartialR2(MR, subM, MF)
                End If

                Best = subM.Clone
            End If

        End Sub

        ''' <summary>
        ''' Writes one step of the search log at PD(Index), growing the array by 50 entries when
        ''' Index passes NFilt. ReDim Preserve keeps earlier steps, and NFilt is ByRef so the caller
        ''' sees the new size. RunBestSubsets raises Index by one per step, so one growth of 50 is
        ''' enough. Example: NFilt 100 and Index 101 resize PD to 150.
        ''' </summary>
        Public Sub RecordStepDetail(ByRef NFilt As Integer, ByRef Index As Integer, ByRef Action As Integer, ByRef Varin As Integer, ByRef VarOut As Integer, ByRef R2 As Double, ByRef MX As Integer, ByRef NumTerms As Integer, ByRef PD() As AnalysisModels.PoisSSDetType)
            If Index > NFilt Then
                NFilt = NFilt + 50
                ReDim Preserve PD(NFilt)
            End If
            PD(Index).Action = Action
            PD(Index).Varin = Varin
            PD(Index).VarOut = VarOut
            PD(Index).R2 = R2
            PD(Index).MX = MX
            PD(Index).NumTerms = NumTerms
        End Sub

        ''' <summary>
        ''' Stores the summary for one model size at PS(Level), replacing any earlier entry, so each
        ''' size keeps the last improvement recorded for it. Level must fall within the range that
        ''' RunBestSubsets sizes to SSMaxVars + 1.
        ''' </summary>
        Public Sub RecordStepSummary(ByRef Level As Integer, ByRef R2 As Double, ByRef NumTerms As Integer, ByRef NumXs As Integer, ByRef PS() As AnalysisModels.PoisSSSumType)
            PS(Level).R2 = R2
            PS(Level).NumTerms = NumTerms
            PS(Level).NumXs = NumXs
        End Sub

        ''' <summary>
        ''' Builds the same kind of column list as BuildActiveIndex, but selects by MR.Status(term)
        ''' = 1 instead of the Active flags and fills from slot 1. Column = position + NoInt - 1
        ''' goes in slot count, NumActiveXs is that count, and the response column MC follows in
        ''' slot count + 1. Example with no intercept, MC = 4 and positions 1 and 3 selected: i(1) =
        ''' 1, i(2) = 3, i(3) = 4, NumActiveXs = 2.
        ''' </summary>
        Public Sub BuildActiveTermIndex(ByRef MR As PlotStructures.MRType, ByRef subM As LogLinearModels.MRSubMDLType)
            Dim NumCols As Integer
            Dim NoIntFlag As Integer
            Dim i As Integer, k As Integer, j As Integer, term As Integer

            NumCols = MR.MC
            NoIntFlag = MR.Mdl.NoInt
            k = NoIntFlag - 1
            j = 0
            ReDim subM.i(NumCols)
            For i = 1 To NumCols - NoIntFlag
                term = subM.Mdl.df(i).Term
                If MR.Status(term) = 1 Then
                    j = j + 1
                    subM.i(j) = i + k
                End If
            Next i
            subM.NumActiveXs = j
            subM.i(j + 1) = NumCols
        End Sub

    End Module
End Namespace
