' Builds the per-row working data for a two-part model from the current observations. One pass
' loads each row's values for both sub-models and drops rows that are filtered out or lack a
' predictor in either sub-model. For each kept row it stores a record per sub-model and
' accumulates weighted sums, minima, maxima and a zero total. After the pass it trims the row
' arrays, remaps categorical level indices, and has the helper modules build terms, design and
' contrast matrices. Any stage that sets an error text ends the method, and results go into the
' two ByRef structures.
Namespace Reporting
    Friend NotInheritable Partial Class ZinbAnalysis

        ''' <summary>
        ''' Both sub-models share one row numbering, because a row is kept only when both sub-models
        ''' have every predictor present. So after the pass both NumRows.Total values are equal, and
        ''' row n of each array comes from the same observation. Errors come back through
        ''' d.FormError rather than exceptions.
        ''' </summary>
        Private Sub PrepareModelData(ByRef d As ZENDEZO.ZINBRegSumType, ByRef ev As ZENDEZO.ZINBSubModelType)
            '  Purpose:
            '     Get expanded XObs.
            '     Note: The expanded x-matrix columns correspond to the 
            '     coefficients in the output.
            '
            '  Changes:
            '      1. Allow both inflated and base parameters to have zero or 
            '         more variables.

            'Local Variables
            Dim Temp As String

            Dim ActualY As Double

            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            Dim h As Integer
            Dim v As Integer

            'Initialize new data variables
            Temp = ""

            'Initialize
            For h = 1 To 2

                'Allocate for MeanRX
                ReDim d.Models(h - 1).Mean(d.Models(h - 1).NumNXVars + 3)
                ' Mean, MinHold and MaxHold share one layout: slots 1 to NumNXVars are the numeric
                ' predictors, then the response, then the frequency weight, then the exposure.
                ' With NumNXVars = 2, the response is slot 3, frequency slot 4 and exposure slot
                ' 5.
                ReDim d.Models(h - 1).MinHold(d.Models(h - 1).NumNXVars + 3)
                ReDim d.Models(h - 1).MaxHold(d.Models(h - 1).NumNXVars + 3)

                For j = 1 To d.Models(h - 1).NumNXVars + 3
                    ' Minima start at the largest value and maxima at the most negative value, so
                    ' the first counted row replaces both.
                    d.Models(h - 1).MinHold(j) = 1.7E+308
                    d.Models(h - 1).MaxHold(j) = -1.7E+308
                Next j

                ' XObs is sized to the highest data column that the row loader may fill.
                ReDim d.Models(h - 1).XObs(d.Models(h - 1).MaxColumnUsed)

                ReDim d.Models(h - 1).Xi(d.Models(h - 1).NumVars)
                For i = 1 To d.Models(h - 1).NumVars
                    ' Xi maps each variable position to its data column number, so XObs(Xi(v))
                    ' reads variable v's value from the loaded row.
                    d.Models(h - 1).Xi(i) = d.Models(h - 1).Vars(i).Var.VarNo
                Next i

                ReDim d.Models(h - 1).Cat(d.Models(h - 1).NumCXVars)

                ' The row count, N and the weight sum start at zero here so that they count only
                ' this pass.
                d.Models(h - 1).NumRows.Total = 0
                d.Models(h - 1).N = 0
                d.Models(h - 1).SumWeights = 0.0

            Next h

            '  Get space for Expanded X-matrix
            ReDim _firstModelRows(_observationCount)
            ' The row arrays are first sized for every observation, since the kept count is
            ' unknown until the pass ends. They are trimmed after the loop.
            ReDim _secondModelRows(_observationCount)
            d.PcntZero = 0.0

            'Get MatrixX and VectorY
            For i = 1 To _observationCount
                ' Every 20th row the user gets a chance to cancel, and a progress line with the
                ' row number is added to the notes box.
                If i Mod 20 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_notesForm.RichTextBox_Notes, StringTable.ReadString(946235) & CStr(i))
                End If

                ' Rows the filter rejects never reach either sub-model, so they add nothing to any
                ' count or sum.
                If FilterEvaluator.CanShowRow(i, True) = False Then
                    Continue For
                End If

                For h = 0 To 1

                    'Get XObs(Row)
                    d.Models(h).NumMissing = 0
                    d.Models(h).XMissing = 0
                    ' The loader fills XObs for row i and reports how many values were blank
                    ' through NumMissing. The per-variable check below runs only when that count
                    ' is above zero.
                    Call ProcDataHelpers.LoadRowValuesOrBlank(i, d.Models(h).NumVars, d.Models(h).Vt, d.Models(h).XObs, d.Models(h).NumMissing)
                    If d.Models(h).NumMissing > 0 Then
                        For v = 1 To d.Models(h).NumXVars
                            ' Only the first NumXVars predictors are checked. A numeric value
                            ' equal to the low sentinel, or an empty text, marks the row as
                            ' missing for this sub-model.
                            If IsNumeric(d.Models(h).XObs(d.Models(h).Xi(v))) Then
                                If d.Models(h).XObs(d.Models(h).Xi(v)) = -1.7E+308 Then
                                    d.Models(h).XMissing = 1
                                    Exit For
                                End If
                            ElseIf d.Models(h).XObs(d.Models(h).Xi(v)) = "" Then
                                d.Models(h).XMissing = 1
                                Exit For
                            End If
                        Next v
                    End If
                Next h

                ' Both sub-models must be complete, or neither gets the row. This keeps the two
                ' row arrays aligned.
                If d.Models(0).XMissing = 0 And d.Models(1).XMissing = 0 Then
                    h = 0
                    d.Models(h).NumRows.Total += 1
                    ' Row records are numbered from 1. The counter is increased before it is used
                    ' as the index.
                    With _firstModelRows(d.Models(h).NumRows.Total)
                        .Level = i
                        ReDim .LowerBounds(d.Models(h).NumNXVars + d.Models(h).Intercept)
                        ReDim .SampleSizes(d.Models(h).NumCXVars)

                        '  Get Expanded Xs
                        If d.Models(h).Intercept Then
                            ' With an intercept, column 1 of the expanded row is the constant 1
                            ' and the numeric predictors shift right by one. With Intercept = 1
                            ' and two numeric predictors, they land in columns 2 and 3.
                            .LowerBounds(1) = 1.0
                        End If

                        If d.Models(h).NumNXVars > 0 Then
                            'Set pointer in XBeta Vector - Note:  1 + d.Models(h).Intercept
                            For j = 1 To d.Models(h).NumNXVars
                                k = j + d.Models(h).Intercept
                                .LowerBounds(k) = CDbl(d.Models(h).XObs(d.Models(h).Xi(j)))
                            Next j
                        End If

                        'Get Categorical Expanded X
                        If d.Models(h).NumCXVars > 0 Then
                            For j = 1 To d.Models(h).NumCXVars
                                'Set pointer in XBeta Vector
                                k = j + d.Models(h).NumNXVars
                                ' Categorical variables follow the numeric ones in Vars. With
                                ' NumNXVars = 2, the first categorical variable is Vars(3). Each
                                ' value is passed with that variable's level list Cat(j), and the
                                ' row's SampleSizes(j) slot is passed alongside for the call to
                                ' fill.
                                ModelFitting.AddUniqueObject(d.Models(h).XObs(d.Models(h).Vars(k).Var.VarNo), _
                                              d.Models(h).Vars(k).Var.DataType, d.Models(h).Cat(j).NumC, _
                                              d.Models(h).Cat(j).C, _firstModelRows(d.Models(h).NumRows.Total).SampleSizes(j))
                            Next j
                        End If

                        'Observation Frequency
                        .Mode = 0
                        ' Without a frequency variable every row weighs 1. A frequency of zero or
                        ' less sets Mode = 1 and weight 0, which keeps the row out of all sums
                        ' below.
                        If d.Models(h).FVarNo > 0 Then
                            .Target = CDbl(d.Models(h).XObs(d.Models(h).FVarNo))
                            If .Target <= 0.0 Then
                                .Mode = 1
                                .Target = 0.0
                            End If
                        Else
                            .Target = 1.0
                        End If

                        'Exposure Weight
                        .Group = 0
                        ' A positive exposure is kept as it is. An exposure of zero or less sets
                        ' Group = 1 and is replaced by 1, so the log offset below stays finite.
                        If d.Models(h).TPos > 0 Then
                            .Kappa = CDbl(d.Models(h).XObs(d.Models(h).TVarNo))
                            If .Kappa <= 0.0 Then
                                .Group = 1
                                .Kappa = 1.0
                            End If
                        Else
                            .Kappa = 1.0
                        End If

                        'Row of Weight
                        If .Group = 0 Then
                            ' Sigma is the log offset: exposure 2 gives ln 2 ≈ 0.693, and Group 1
                            ' rows get 0.
                            .Sigma = Math.Log(Math.Abs(.Kappa))
                        Else
                            .Sigma = 0.0
                        End If

                        'Observation of Y
                        .Margin = CDbl(d.Models(h).XObs(d.Models(h).YVarNo))
                        ' A negative response marks the row with Flag = 1 and the low sentinel,
                        ' and the row is then left out of the sums. Only this first sub-model adds
                        ' the weight of zero-response rows to PcntZero.
                        If .Margin < 0.0 Then
                            .Flag = 1
                            .Margin = -1.7E+308
                        Else
                            If .Margin = 0.0 Then
                                d.PcntZero += .Target
                            End If
                            .Flag = 0

                            'Get the Log Gamma of Y + 1
                            .Lower = SpecialFunctions.LogGamma(.Margin + 1.0)
                        End If

                        ' Only rows with a positive frequency and a non-negative response enter N,
                        ' the weighted sums and the ranges. Other rows stay in the array with
                        ' their Mode or Flag set.
                        If .Mode = 0 And .Flag = 0 Then
                            d.Models(h).N += 1
                            d.Models(h).SumWeights += .Target
                            d.Models(h).SumLogGammaY1 += (.Lower * .Target)

                            ' The y ln y term is skipped for y = 0, where the log is undefined.
                            ' Such rows add nothing to that sum.
                            If .Margin > 0.0 Then
                                d.Models(h).SumYLnY += .Margin * Math.Log(.Margin) * .Target
                            End If

                            ' SumT, SumYLnT and SumY are frequency-weighted and feed MuBar and the
                            ' baseline log-likelihood after the loop.
                            d.Models(h).SumT += .Kappa * .Target
                            d.Models(h).SumYLnT += .Margin * Math.Log(.Kappa) * .Target
                            d.Models(h).SumY += .Margin * .Target

                            For j = 1 To d.Models(h).NumNXVars
                                ' Mean gathers weighted totals, not averages. Nothing in this
                                ' method divides them by SumWeights. Range and totals are read
                                ' through Vt(j).VarNo.
                                ActualY = CDbl(d.Models(h).XObs(d.Models(h).Vt(j).VarNo))
                                If ActualY < d.Models(h).MinHold(j) Then
                                    d.Models(h).MinHold(j) = ActualY
                                End If
                                If ActualY > d.Models(h).MaxHold(j) Then
                                    d.Models(h).MaxHold(j) = ActualY
                                End If
                                d.Models(h).Mean(j) += ActualY * .Target
                            Next j

                            'Get Mean
                            k = d.Models(h).NumNXVars + 1
                            ' The response uses slot NumNXVars + 1 of the shared layout.
                            d.Models(h).Mean(k) += .Margin * .Target

                            'Get Min and Max for Y
                            If .Margin < d.Models(h).MinHold(k) Then
                                d.Models(h).MinHold(k) = .Margin
                            End If
                            If .Margin > d.Models(h).MaxHold(k) Then
                                d.Models(h).MaxHold(k) = .Margin
                            End If

                            'Get Mean of Freq Wgt
                            If d.Models(h).NumFreqs > 0 Then
                                k = d.Models(h).NumNXVars + 2
                                d.Models(h).Mean(k) += .Target

                                If .Target < d.Models(h).MinHold(k) Then
                                    d.Models(h).MinHold(k) = .Target
                                End If
                                If .Target > d.Models(h).MaxHold(k) Then
                                    d.Models(h).MaxHold(k) = .Target
                                End If
                            End If

                            'Get Mean of Exposure Weights
                            If d.Models(h).NumTVars > 0 Then
                                k = d.Models(h).NumNXVars + 3
                                d.Models(h).Mean(k) += .Kappa * .Target
                                If .Kappa < d.Models(h).MinHold(k) Then
                                    d.Models(h).MinHold(k) = .Kappa
                                End If
                                If .Kappa > d.Models(h).MaxHold(k) Then
                                    d.Models(h).MaxHold(k) = .Kappa
                                End If
                            End If
                        End If

                    End With

                    ' The second sub-model repeats the same steps on the same observation, writing
                    ' into its own row array. Unlike the first, it does not add to PcntZero.
                    h = 1
                    d.Models(h).NumRows.Total += 1
                    With _secondModelRows(d.Models(h).NumRows.Total)
                        .Level = i
                        ReDim .LowerBounds(d.Models(h).NumNXVars + d.Models(h).Intercept)
                        ReDim .SampleSizes(d.Models(h).NumCXVars)

                        '  Get Expanded Xs
                        If d.Models(h).Intercept Then
                            .LowerBounds(1) = 1.0
                        End If

                        If d.Models(h).NumNXVars > 0 Then
                            'Set pointer in XBeta Vector - Note:  1 + d.Models(h).Intercept
                            For j = 1 To d.Models(h).NumNXVars
                                k = j + d.Models(h).Intercept
                                .LowerBounds(k) = CDbl(d.Models(h).XObs(d.Models(h).Xi(j)))
                            Next j
                        End If

                        'Get Categorical Expanded X
                        If d.Models(h).NumCXVars > 0 Then
                            For j = 1 To d.Models(h).NumCXVars
                                'Set pointer in XBeta Vector
                                k = j + d.Models(h).NumNXVars
                                ModelFitting.AddUniqueObject(d.Models(h).XObs(d.Models(h).Vars(k).Var.VarNo), _
                                              d.Models(h).Vars(k).Var.DataType, d.Models(h).Cat(j).NumC, _
                                              d.Models(h).Cat(j).C, _secondModelRows(d.Models(h).NumRows.Total).SampleSizes(j))
                            Next j
                        End If

                        'Observation Frequency
                        .Mode = 0
                        If d.Models(h).FVarNo > 0 Then
                            .Target = CDbl(d.Models(h).XObs(d.Models(h).FVarNo))
                            If .Target <= 0.0 Then
                                .Mode = 1
                                .Target = 0.0
                            End If
                        Else
                            .Target = 1.0
                        End If

                        'Exposure Weight
                        .Group = 0
                        If d.Models(h).TPos > 0 Then
                            .Kappa = CDbl(d.Models(h).XObs(d.Models(h).TVarNo))
                            If .Kappa <= 0.0 Then
                                .Group = 1
                                .Kappa = 1.0
                            End If
                        Else
                            .Kappa = 1.0
                        End If

                        'Row of Weight
                        If .Group = 0 Then
                            .Sigma = Math.Log(Math.Abs(.Kappa))
                        Else
                            .Sigma = 0.0
                        End If

                        'Observation of Y
                        .Margin = CDbl(d.Models(h).XObs(d.Models(h).YVarNo))
                        ' The same negative-response rule applies here, so a row may be counted in
                        ' one sub-model's sums and not the other only if the response columns
                        ' differ.
                        If .Margin < 0.0 Then
                            .Flag = 1
                            .Margin = -1.7E+308
                        Else
                            .Flag = 0

                            'Get the Log Gamma of Y + 1
                            .Lower = SpecialFunctions.LogGamma(.Margin + 1.0)
                        End If

                        ' This is the same inclusion test as the first sub-model, using this
                        ' sub-model's own frequency and response.
                        If .Mode = 0 And .Flag = 0 Then
                            d.Models(h).N += 1
                            d.Models(h).SumWeights += .Target
                            d.Models(h).SumLogGammaY1 += (.Lower * .Target)

                            If .Margin > 0.0 Then
                                d.Models(h).SumYLnY += .Margin * Math.Log(.Margin) * .Target
                            End If

                            d.Models(h).SumT += .Kappa * .Target
                            d.Models(h).SumYLnT += .Margin * Math.Log(.Kappa) * .Target
                            d.Models(h).SumY += .Margin * .Target

                            For j = 1 To d.Models(h).NumNXVars
                                ActualY = CDbl(d.Models(h).XObs(d.Models(h).Vt(j).VarNo))
                                If ActualY < d.Models(h).MinHold(j) Then
                                    d.Models(h).MinHold(j) = ActualY
                                End If
                                If ActualY > d.Models(h).MaxHold(j) Then
                                    d.Models(h).MaxHold(j) = ActualY
                                End If
                                d.Models(h).Mean(j) += ActualY * .Target
                            Next j

                            'Get Mean
                            k = d.Models(h).NumNXVars + 1
                            d.Models(h).Mean(k) += .Margin * .Target

                            'Get Min and Max for Y
                            If .Margin < d.Models(h).MinHold(k) Then
                                d.Models(h).MinHold(k) = .Margin
                            End If
                            If .Margin > d.Models(h).MaxHold(k) Then
                                d.Models(h).MaxHold(k) = .Margin
                            End If

                            'Get Mean of Freq Wgt
                            If d.Models(h).NumFreqs > 0 Then
                                k = d.Models(h).NumNXVars + 2
                                d.Models(h).Mean(k) += .Target

                                If .Target < d.Models(h).MinHold(k) Then
                                    d.Models(h).MinHold(k) = .Target
                                End If
                                If .Target > d.Models(h).MaxHold(k) Then
                                    d.Models(h).MaxHold(k) = .Target
                                End If
                            End If

                            'Get Mean of Exposure Weights
                            If d.Models(h).NumTVars > 0 Then
                                k = d.Models(h).NumNXVars + 3
                                d.Models(h).Mean(k) += .Kappa * .Target
                                If .Kappa < d.Models(h).MinHold(k) Then
                                    d.Models(h).MinHold(k) = .Kappa
                                End If
                                If .Kappa > d.Models(h).MaxHold(k) Then
                                    d.Models(h).MaxHold(k) = .Kappa
                                End If
                            End If
                        End If

                    End With

                End If

            Next i

            ' One last cancel check, so a cancel during the final rows is seen before any
            ' post-processing.
            ChartHelpers.PollForCancel()

            'Check that there is at least one row for each sub-model
            If d.Models(0).NumRows.Total <= 0 Or d.Models(0).SumWeights <= 0.0 Then
                d.FormError = StringTable.ReadString(1412384)
                Exit Sub
            End If
            If d.Models(1).NumRows.Total <= 0 Or d.Models(1).SumWeights <= 0.0 Then
                d.FormError = StringTable.ReadString(1412544)
                Exit Sub
            End If

            ' MuBar is the weighted response per unit of exposure. For example, SumY = 30 and SumT
            ' = 60 give 0.5.
            d.Models(0).MuBar = d.Models(0).SumY / d.Models(0).SumT
            d.Models(1).MuBar = d.Models(1).SumY / d.Models(1).SumT

            'Save log-likelihood for 0 and max models

            d.LogLike0 = d.Models(0).SumYLnT + Math.Log(Math.Abs(d.Models(0).MuBar)) * d.Models(0).SumY - _
                      d.Models(0).MuBar * d.Models(0).SumT - d.Models(0).SumLogGammaY1

            d.LogLikeMax = d.Models(0).SumYLnY - d.Models(0).SumY - d.Models(0).SumLogGammaY1

            ' The first row array is trimmed to the rows actually kept, and its contents are
            ' preserved.
            ReDim Preserve _firstModelRows(d.Models(0).NumRows.Total)
            If d.Models(0).NumCXVars > 0 Then
                For j = 1 To d.Models(0).NumCXVars
                    v = j + d.Models(0).NumNXVars
                    ' The inverse index can be built only now, after every row has added its
                    ' levels to Cat(j). The later remap depends on the complete level list.
                    CellClassifier.BuildInverseIndex(d.Models(0).Cat(j).NumC, d.Models(0).Cat(j).C, _
                              d.Models(0).Vars(v).RefFlag, d.Models(0).Vars(v).Ref, _
                              d.Models(0).Cat(j).CI, d.Models(0).Cat(j).CIS)
                    CellClassifier.ReorderIndices(d.Models(0).Cat(j).NumC, d.Models(0).Cat(j).C, _
                             d.Models(0).Cat(j).CI, d.Models(0).Cat(j).CIS, _
                             d.Models(0).Vars(v).Var)
                    ' The level count found in the data becomes the variable's number of levels.
                    d.Models(0).Vars(v).NumLevels = d.Models(0).Cat(j).NumC
                Next j

                'Set the pointers to the true variable values
                For j = 1 To d.Models(0).NumRows.Total
                    For k = 1 To d.Models(0).NumCXVars
                        ' Each row's stored level index is replaced by the CIS entry at that
                        ' index. This must come after the index is built and reordered, or rows
                        ' would point at pre-ordering positions.
                        _firstModelRows(j).SampleSizes(k) = d.Models(0).Cat(k).CIS(_firstModelRows(j).SampleSizes(k))
                    Next k
                Next j

                j = 1
                Call ModelBuilder2.LoadCategories(j, d.Models(0).NumNXVars, d.Models(0).NumCXVars, d.Models(0).YPos, _
                              _categoryScratch, d.Models(0))
            End If

            ' The error check runs even when there are no categorical variables, so an error
            ' already recorded on the sub-model also stops the method.
            If Len(d.Models(0).FormError) > 0 Then
                d.FormError = d.Models(0).FormError
                Exit Sub
            End If


            ' The second sub-model goes through the same trim, index build and remap as the first.
            ReDim Preserve _secondModelRows(d.Models(1).NumRows.Total)
            If d.Models(1).NumCXVars > 0 Then
                For j = 1 To d.Models(1).NumCXVars
                    v = j + d.Models(1).NumNXVars
                    CellClassifier.BuildInverseIndex(d.Models(1).Cat(j).NumC, d.Models(1).Cat(j).C, _
                              d.Models(1).Vars(v).RefFlag, d.Models(1).Vars(v).Ref, _
                              d.Models(1).Cat(j).CI, d.Models(1).Cat(j).CIS)
                    CellClassifier.ReorderIndices(d.Models(1).Cat(j).NumC, d.Models(1).Cat(j).C, _
                             d.Models(1).Cat(j).CI, d.Models(1).Cat(j).CIS, _
                             d.Models(1).Vars(v).Var)
                    d.Models(1).Vars(v).NumLevels = d.Models(1).Cat(j).NumC
                Next j

                'Set the pointers to the true variable values
                For j = 1 To d.Models(1).NumRows.Total
                    For k = 1 To d.Models(1).NumCXVars
                        ' The same remap is done through the second sub-model's own CIS tables.
                        _secondModelRows(j).SampleSizes(k) = d.Models(1).Cat(k).CIS(_secondModelRows(j).SampleSizes(k))
                    Next k
                Next j

                j = 1
                Call ModelBuilder2.LoadCategories(j, d.Models(1).NumNXVars, d.Models(1).NumCXVars, d.Models(1).YPos, _
                              _categoryScratch, d.Models(1))
            End If

            ' The second sub-model's errors are copied up to d.FormError in the same way.
            If Len(d.Models(1).FormError) > 0 Then
                d.FormError = d.Models(1).FormError
                Exit Sub
            End If

            ' The terms and design are built before the contrast matrices for each sub-model. The
            ' first sub-model is finished, including its error check, before the second starts.
            ModelFitting.BuildTermsAndDesign(d.Models(0))

            If Len(d.Models(0).FormError) > 0 Then
                d.FormError = d.Models(0).FormError
                Exit Sub
            End If

            ModelBuilder2.BuildContrastMatrices(d.Models(0).NumNXVars, d.Models(0).NumCXVars, d.Models(0))

            ModelFitting.BuildTermsAndDesign(d.Models(1))
            If Len(d.Models(1).FormError) > 0 Then
                d.FormError = d.Models(1).FormError
                Exit Sub
            End If

            ModelBuilder2.BuildContrastMatrices(d.Models(1).NumNXVars, d.Models(1).NumCXVars, d.Models(1))

            'Total it all up
            d.NumXs = d.Models(0).NumXs + d.Models(1).NumXs
            ' Both row arrays are complete here, trimmed with their level indices remapped, before
            ' BuildDesignMatrix receives them together with d.
            BuildDesignMatrix(d, _firstModelRows, _secondModelRows)

            'Save into EVector
            ev.NumActiveXs = d.Models(0).NumXs + d.Models(1).NumXs
            ' The log-factorial total is taken from the first sub-model's sum only.
            ev.SumLogFactorialY = d.Models(0).SumLogGammaY1

            ReDim ev.IndexMap(ev.NumActiveXs)
            ' IndexMap starts as the identity, so active position i refers to predictor i. With 7
            ' predictors it holds 1 to 7.
            For i = 1 To ev.NumActiveXs
                ev.IndexMap(i) = i
            Next i

            If Len(d.FormError) > 0 Then Exit Sub

        End Sub

    End Class
End Namespace
