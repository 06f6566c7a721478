' Reads the data rows, keeps those that pass the filter and have no missing predictors, and fits a
' count model to them. PrepareData stores each kept row in ObservationRows and accumulates
' weighted sums over them. It then builds the categorical levels, the design terms and the
' contrast matrices, and FillDesignRows turns each row into design values in UpperBounds. Fit then
' runs FitNewtonRaphson over those rows, so PrepareData must complete without a FormError first.
' RawValues, ObservationRows and the VariableSums, VariableMinima and VariableMaxima arrays are
' shared class state that all three methods read or write.
Imports System.Reflection
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GeoRegCode

    ''' <summary>
    ''' Any failure is reported through Sum.FormError, and the routine exits at that point, leaving
    ''' the later steps undone.
    ''' </summary>
    Private Sub PrepareData(ByRef Sum As GeoRegSumType,
                            ByRef SubModel As GeoSubModelType)

        '  This subroutine reads the data rows and builds the model rows.

        Dim FName As String = ""

        ' Slots 1 to NumNXVars hold the numeric predictors. Slot NumNXVars+1 holds the response,
        ' +2 the frequency weight and +3 the exposure variable. Slot 0 is never used.
        ReDim VariableSums(Sum.NumNXVars + 3)
        ReDim VariableMinima(Sum.NumNXVars + 3)
        ReDim VariableMaxima(Sum.NumNXVars + 3)

        Dim Inx() As Integer
        Dim X, C, R, J, Missing, XX, CX, I, XVarType As Integer
        Dim XVal As Double

        ' Minima start near the largest Double and maxima near its negative, so the first counted
        ' value replaces both. The same -1.7E+308 value also serves as the missing-value marker.
        For X = 1 To Sum.NumNXVars + 3
            VariableMinima(X) = 1.7E+308
            VariableMaxima(X) = -1.7E+308
        Next X

        Sum.SumWeights = 0.0

        ReDim RawValues(ObjectCount)

        ' Inx maps each model-variable position to its data column. Numeric predictors come first,
        ' and categorical predictor C sits at position C + NumNXVars.
        ReDim Inx(Sum.NumVars)
        For C = 1 To Sum.NumVars
            Inx(C) = Sum.Mdl.Vars(C).Var.VarNo
        Next C

        ' Holds one level list per categorical predictor, which AddUniqueObject fills during the
        ' scan.
        ReDim Sum.Mdl.Cat(Sum.NumCXVars)

        Sum.NumRows.Total = 0

        ' Sized for every data row as an upper bound, then trimmed to the kept count after the
        ' scan.
        ReDim ObservationRows(TotalRowCount)
        Sum.SumWeights = 0.0
        Sum.N = 0
        For R = 1 To TotalRowCount

            ' Every 20 rows, checks for cancellation and writes a progress note ending with the
            ' row number.
            If R Mod 20 = 0 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, StringTable.ReadString(946235) & CStr(R))
            End If

            '  Retrieve each row of data.  Put values in rows
            '  of the row array.
            '  If row is to be used calculate its values

            If FilterEvaluator.CanShowRow(R, True) Then
                ' The missing-value check below runs only when J comes back positive.
                ProcDataHelpers.LoadRowValuesOrBlank(R, Sum.NumVars, ValueTypes, RawValues, J)

                '  Check for missing values
                Missing = 0
                ' A predictor counts as missing when a numeric value equals the sentinel or a
                ' non-numeric value is empty. Response, weight and exposure are not checked here.
                If J > 0 Then
                    For X = 1 To Sum.Mdl.NumXVars
                        If IsNumeric(RawValues(Inx(X))) Then
                            If RawValues(Inx(X)) = -1.7E+308 Then
                                Missing = 1
                                Exit For
                            End If
                        Else
                            If RawValues(Inx(X)) = "" Then
                                Missing = 1
                                Exit For
                            End If
                        End If
                    Next X
                End If

                If Missing = 0 Then
                    Sum.NumRows.Total += 1
                    ' Kept rows are packed from index 1, and Level records the source row number
                    ' R.
                    With ObservationRows(Sum.NumRows.Total)
                        .Level = R
                        ' Intercept serves both as a condition and as an index offset. With
                        ' Intercept 1, slot 1 holds 1.0 and predictor X lands in slot X+1, so
                        ' predictor 2 goes in slot 3.
                        ReDim .LowerBounds(Sum.NumNXVars + Sum.Mdl.Intercept)
                        ReDim .SampleSizes(Sum.NumCXVars)

                        If Sum.Mdl.Intercept Then
                            .LowerBounds(1) = 1.0
                        End If

                        If Sum.NumNXVars > 0 Then
                            For X = 1 To Sum.NumNXVars
                                XX = X + Sum.Mdl.Intercept
                                .LowerBounds(XX) = RawValues(Inx(X))
                            Next X
                        End If

                        If Sum.NumCXVars > 0 Then
                            For C = 1 To Sum.NumCXVars
                                CX = C + Sum.NumNXVars
                                With Sum.Mdl.Vars(CX)
                                    ' Records the categorical value in that predictor's level list
                                    ' and writes its level index into the row's SampleSizes(C).
                                    ModelFitting.AddUniqueObject(RawValues(.Var.VarNo), .Var.DataType, Sum.Mdl.Cat(C).NumC, Sum.Mdl.Cat(C).C, ObservationRows(Sum.NumRows.Total).SampleSizes(C))
                                End With
                            Next C
                        End If

                        .Mode = 0

                        ' A non-positive frequency sets Mode to 1 and the weight to 0, which keeps
                        ' the row out of every sum below. Without a frequency variable, the weight
                        ' is 1.
                        If Sum.FVarNo > 0 Then
                            .Target = RawValues(Sum.FVarNo)


                            If .Target <= 0 Then
                                .Mode = 1
                                .Target = 0.0
                            End If
                        Else
                            .Target = 1.0
                        End If

                        .Group = 0
                        ' A non-positive exposure sets Group to 1 and the exposure to 1, so Sigma
                        ' becomes 0. Otherwise Sigma is ln(Kappa), for example ln 2 ≈ 0.693.
                        If Sum.TPos > 0 Then
                            .Kappa = RawValues(Sum.TVarNo)

                            If .Kappa <= 0 Then
                                .Group = 1
                                .Kappa = 1.0
                            End If
                        Else
                            .Kappa = 1.0
                        End If

                        If .Group = 0 Then
                            .Sigma = Math.Log(.Kappa)
                        Else
                            .Sigma = 0.0
                        End If

                        .Margin = RawValues(Sum.YVarNo)
                        ' A negative response sets Flag and leaves Lower unset. Otherwise Lower is
                        ' ln Γ(y+1) = ln y!, so y = 3 gives ln 6 ≈ 1.792.
                        If .Margin < 0.0 Then
                            .Flag = 1
                            .Margin = -1.7E+308
                        Else
                            .Flag = 0
                            .Lower = SpecialFunctions.LogGamma(.Margin + 1.0)
                        End If

                        ' Only rows with a positive weight and a non-negative response are
                        ' counted, yet flagged rows still stay in ObservationRows.
                        If .Mode = 0 And .Flag = 0 Then
                            Sum.N += 1
                            Sum.SumWeights += .Target
                            Sum.SumLogGammaY1 += .Lower * .Target

                            ' A response of 0 adds nothing to y ln y, and skipping it also avoids
                            ' Log(0).
                            If .Margin > 0.0 Then
                                Sum.SumYLnY += .Margin * Math.Log(.Margin) * .Target
                            End If

                            Sum.SumT += .Kappa * .Target
                            Sum.SumYLnT += .Margin * Math.Log(.Kappa) * .Target

                            Sum.SumY += .Margin * .Target

                            ' Each predictor's sum is weighted, while its minimum and maximum are
                            ' taken unweighted.
                            For X = 1 To Sum.NumNXVars
                                XVal = RawValues(ValueTypes(X).VarNo)
                                If XVal < VariableMinima(X) Then
                                    VariableMinima(X) = XVal
                                End If
                                If XVal > VariableMaxima(X) Then
                                    VariableMaxima(X) = XVal
                                End If
                                VariableSums(X) += XVal * .Target
                            Next X

                            '  X accumulation for Y
                            XX = Sum.NumNXVars + 1
                            ' The response accumulates into the slot just past the predictors.
                            VariableSums(XX) += .Margin * .Target
                            If .Margin < VariableMinima(XX) Then
                                VariableMinima(XX) = .Margin
                            End If
                            If .Margin > VariableMaxima(XX) Then
                                VariableMaxima(XX) = .Margin
                            End If

                            '  X accumulation for Freqs
                            If Sum.NumFreqs > 0 Then
                                ' The frequency slot is updated only when a frequency variable
                                ' exists.
                                XX = Sum.NumNXVars + 2
                                VariableSums(XX) += .Target
                                If .Target < VariableMinima(XX) Then
                                    VariableMinima(XX) = .Target
                                End If
                                If .Target > VariableMaxima(XX) Then
                                    VariableMaxima(XX) = .Target
                                End If
                            End If

                            '  X accumulation for T-Var if used for counts
                            If Sum.NumTVars > 0 Then
                                ' The exposure slot is updated only when a T-variable exists.
                                XX = Sum.NumNXVars + 3
                                VariableSums(XX) += .Kappa * .Target
                                If .Kappa < VariableMinima(XX) Then
                                    VariableMinima(XX) = .Kappa
                                End If
                                If .Kappa > VariableMaxima(XX) Then
                                    VariableMaxima(XX) = .Kappa
                                End If
                            End If

                        End If
                    End With
                End If
            End If

        Next R

        ' A final cancellation check after the scan.
        ChartHelpers.PollForCancel()

        '  Create the M(X,Vi) matrices

        If Sum.NumRows.Total <= 0 Or Sum.SumWeights <= 0.0 Then
            ' Stops when no row was kept or the total weight is not positive. Past this test SumT
            ' is positive, because every counted exposure and weight is positive.
            Sum.FormError = StringTable.ReadString(978530)
            Exit Sub
        End If

        ' The weighted mean rate. For example, SumY 10 and SumT 4 give 2.5.
        Sum.MuBar = Sum.SumY / Sum.SumT

        ' The null-model log-likelihood with a common rate MuBar, Σw(y ln t + y ln μ − μt − ln
        ' y!). The If avoids Log(0) when SumY is 0.
        Sum.LogLike0 = Sum.SumYLnT + If(Sum.SumY <> 0, Math.Log(Math.Abs(Sum.MuBar)) * Sum.SumY, 0) - Sum.MuBar * Sum.SumT - Sum.SumLogGammaY1
        ' The saturated log-likelihood, where each fitted count equals y: Σw(y ln y − y − ln y!).
        Sum.LogLikeMax = Sum.SumYLnY - Sum.SumY - Sum.SumLogGammaY1

        '  Resize the row array to the actual number of rows kept
        ReDim Preserve ObservationRows(Sum.NumRows.Total)

        '  Sort each row by categorical variables
        If Sum.NumCXVars > 0 Then
            ' For each categorical predictor, builds the inverse level index using its reference
            ' setting, then reorders the levels.
            For C = 1 To Sum.NumCXVars
                CX = C + Sum.NumNXVars
                CellClassifier.BuildInverseIndex(Sum.Mdl.Cat(C).NumC,
                                                 Sum.Mdl.Cat(C).C,
                                                 Sum.Mdl.Vars(CX).RefFlag,
                                                 Sum.Mdl.Vars(CX).Ref,
                                                 Sum.Mdl.Cat(C).CI,
                                                 Sum.Mdl.Cat(C).CIS)

                CellClassifier.ReorderIndices(Sum.Mdl.Cat(C).NumC,
                         Sum.Mdl.Cat(C).C,
                         Sum.Mdl.Cat(C).CI,
                         Sum.Mdl.Cat(C).CIS,
                         Sum.Mdl.Vars(CX).Var)

                ' FillDesignRows treats NumLevels of 1 or less as numeric, so a categorical
                ' predictor with only one observed level is read as a number there.
                Sum.Mdl.Vars(CX).NumLevels = Sum.Mdl.Cat(C).NumC
            Next C

            '  Note: CIS was previously used in above routine; therefore use the same
            '        variable name in the next loop
            For I = 1 To Sum.NumRows.Total
                For C = 1 To Sum.NumCXVars
                    ' Remaps each row's stored level index through CIS so that it points to the
                    ' reordered level.
                    ObservationRows(I).SampleSizes(C) = Sum.Mdl.Cat(C).CIS(ObservationRows(I).SampleSizes(C))
                Next C
            Next I

            XVarType = 1
            ' Called only when categorical predictors exist.
            ModelBuilder2.LoadCategories(XVarType, Sum.NumNXVars, Sum.NumCXVars, Sum.YPos, CategoryMap, Sum.Mdl)
        End If

        ' Stops when loading the categories set an error on the model.
        If Len(Sum.Mdl.FormError) > 0 Then
            Sum.FormError = Sum.Mdl.FormError
            Exit Sub
        End If

        ' Builds the design terms that FillDesignRows reads through df, then stops if that set an
        ' error.
        ModelFitting.BuildTermsAndDesign(Sum.Mdl)
        If Len(Sum.Mdl.FormError) > 0 Then
            Sum.FormError = Sum.Mdl.FormError
            Exit Sub
        End If

        ' Builds the contrast matrices that FillDesignRows looks up for categorical factors.
        ModelBuilder2.BuildContrastMatrices(Sum.NumNXVars, Sum.NumCXVars, Sum.Mdl)

        '  Count the number of Xs
        Sum.NX = Sum.Mdl.NumXs

        '  Create model matrices
        Call FillDesignRows(Sum, ObservationRows)

        ' Starts the submodel with every X active, mapped through an identity index in IXD.
        SubModel.NumActiveXs = Sum.Mdl.NumXs
        SubModel.SumLogFactorialY = Sum.SumLogGammaY1

        ReDim SubModel.IXD(SubModel.NumActiveXs)
        For X = 1 To SubModel.NumActiveXs
            SubModel.IXD(X) = X
        Next X

        If Len(Sum.FormError) > 0 Then Exit Sub

    End Sub

    ''' <summary>
    ''' For each kept row, builds UpperBounds with one value per active term, each the product of
    ''' that term's factors. Sum.Nrows and Sum.Nobs are added to, never reset here.
    ''' </summary>
    Private Sub FillDesignRows(ByRef Sum As GeoRegSumType,
                               ByRef RT() As ObservationRow)

        ' With no terms, UpperBounds is never allocated.
        If Sum.Mdl.NumXs = 0 Then Exit Sub

        Dim NC, X, T, C, R As Integer
        Dim V As Double
        Dim XVal As Double

        For R = 1 To Sum.NumRows.Total
            With RT(R)
                ReDim .UpperBounds(Sum.Mdl.NumXs)
                Sum.Nrows += 1
                Sum.Nobs += .Target

                ' NC counts only active terms, so their values are packed from slot 1.
                NC = 0

                For X = 1 To Sum.Mdl.NumXs
                    With Sum.Mdl.df(X)
                        If .Active = 1 Then
                            NC += 1
                            ' A term with no variables is the constant, which is set to 1.0.
                            If .NumVars = 0 Then
                                '  No exposures; constant term
                                RT(R).UpperBounds(NC) = 1.0
                            Else
                                For T = 1 To .NumVars
                                    '  C is the relative Var number in that Xj is a function of.
                                    '  VarId is the "true" column number in the data file.

                                    C = .VarId(T)
                                    ' Numeric factors are read from LowerBounds, shifted by
                                    ' Intercept. Categorical factors are read from the contrast
                                    ' matrix at level Lvl(T) and the row's level index, where C −
                                    ' NumNXVars gives the categorical slot. A term x1·x2 with
                                    ' values 2 and 3 yields 6.
                                    If Sum.Mdl.Vars(C).NumLevels <= 1 Then
                                        '  Numeric variable
                                        If T = 1 Then
                                            V = RT(R).LowerBounds(C + Sum.Mdl.Intercept)
                                        Else
                                            V *= RT(R).LowerBounds(C + Sum.Mdl.Intercept)
                                        End If
                                    Else
                                        '  Categorical variable
                                        XVal = Sum.Mdl.Vars(C).Contrast(.Lvl(T), RT(R).SampleSizes(C - Sum.NumNXVars))

                                        If T = 1 Then
                                            V = XVal
                                        Else
                                            V *= XVal
                                        End If
                                    End If
                                Next T
                                RT(R).UpperBounds(NC) = V
                            End If
                        End If
                    End With
                Next X
            End With
        Next R
    End Sub


    ''' <summary>
    ''' Sizes Status to one entry per X and starts the submodel with one active X. It then fits over
    ''' ObservationRows, so PrepareData must have succeeded first. On error it returns before
    ''' copying Iterations and LogLike.
    ''' </summary>
    Private Sub Fit(ByRef Sum As GeoRegSumType,
                    ByRef SubModel As GeoSubModelType)

        '  This subroutine attempts to fit the M(XVu) model to data.

        ReDim Sum.Status(Sum.Mdl.NumXs)
        SubModel.NumActiveXs = 1
        FitNewtonRaphson(Sum, SubModel, ObservationRows, ReportPanel)

        If Len(Sum.FormError) > 0 Then Exit Sub

        Sum.Iterations = SubModel.Iterations
        Sum.LogLike = SubModel.LogLike

    End Sub

End Class
End Namespace
