' Converts per-stage sample sizes into cumulative totals and information summaries for a staged
' two-group design, then builds per-look tables of sample sizes and information proportions. All
' three routines share the _looks array, where element 0 holds the planned values and elements 1
' to NumStages hold one look each, together with MeanSpec and InterimLook.
' ComputeInformationLevels reads the M1.N and M2.N values that ComputeStageInformation turns into
' running totals. Looks up to InterimLook use observed sizes, and later stages are filled from
' planned or rescaled proportions. SetFinalStages copies InterimLook onto every look.
Namespace ZENDEZO
	Partial Public NotInheritable Class GSOnePropSM
        Inherits Object

        ''' <summary>
        ''' Fills M1.N, M2.N and Dif.N with cumulative sizes per stage, then derives MeanSpec.PctN
        ''' and MeanSpec.Info from those totals.
        ''' </summary>
        Private Sub ComputeStageInformation()
            Dim sum1 As Double = 0
            Dim sum2 As Double = 0

            'all looks have the same nums
            Dim i As Integer
            Dim N1, N2 As Double
            ' A positive observed count replaces the running total, and a zero count adds the
            ' planned increment. For example, with N1In of 10, 10, 10 and an observed M1.N of 25
            ' at stage 2, the results are 10, 25 and 35.
            For n = 1 To _looks(0).NumStages
                N1 = _looks(0).N1In(n)
                N2 = _looks(0).N2In(n)
                If _looks(n).M1.N > 0 Then
                    sum1 = _looks(n).M1.N
                Else
                    sum1 += N1
                End If
                If _looks(n).M2.N > 0 Then
                    sum2 = _looks(n).M2.N
                Else
                    sum2 = sum2 + N2
                End If
                _looks(n).M1.N = sum1
                _looks(n).M2.N = sum2
                _looks(n).Dif.N = sum1 + sum2
            Next
            ' Each array gets NumStages+1 slots, and index 0 is never written below. New arrays
            ' start at zero, so Sigma1 and Sigma2 read below are zero and fall back to 1.
            MeanSpec.PctN = New Double(_looks(0).NumStages) {}
            MeanSpec.Sigma1 = New Double(_looks(0).NumStages) {}
            MeanSpec.Sigma2 = New Double(_looks(0).NumStages) {}
            MeanSpec.Info = New Double(_looks(0).NumStages) {}

            ' The final cumulative total is the divisor for PctN, so a zero total takes the
            ' even-spacing branch instead.
            If _looks(_looks(0).NumStages).Dif.N > 0 Then
                For i = 1 To _looks(0).NumStages
                    ' For example, a Dif.N of 50 against a final Dif.N of 200 gives 25.
                    MeanSpec.PctN(i) = _looks(i).Dif.N / _looks(_looks(0).NumStages).Dif.N * 100.0#
                    Dim s1 As Double = MeanSpec.Sigma1(i)
                    If s1 <= 0 Then
                        s1 = 1
                    End If
                    Dim s2 As Double = MeanSpec.Sigma2(i)
                    If s2 <= 0 Then
                        s2 = 1
                    End If
                    MeanSpec.Info(i) = 0.0#
                    Dim n1Val = _looks(i).M1.N
                    Dim n2Val = _looks(i).M2.N
                    ' Info is n1*n2/(n2*s1^2 + n1*s2^2), which equals 1/(s1^2/n1 + s2^2/n2). With
                    ' n1 = n2 = 40 and both sigmas 1, this gives 1600/80 = 20.
                    Dim num As Double = n1Val * n2Val
                    Dim den As Double = _looks(i).M2.N * s1 * s1 + _looks(i).M1.N * s2 * s2
                    If den > 0 Then
                        MeanSpec.Info(i) = num / den
                    Else
                        MeanSpec.Info(i) = 0.0#
                    End If
                Next
            Else
                ' With no totals, stages are spaced evenly. With 4 stages, stage 1 gets 25 and
                ' stage 4 gets 100.
                For i = 1 To _looks(0).NumStages
                    MeanSpec.PctN(i) = CDbl(i) / CDbl(_looks(0).NumStages) * 100.0
                    MeanSpec.Info(i) = 0.0#
                Next i
            End If
        End Sub

        ''' <summary>
        ''' Builds the planned row in look 0, then a row for each look that mixes observed values at
        ''' or before that look with projected values after it.
        ''' </summary>
        Private Sub ComputeInformationLevels()
            Dim v As Double
            Dim n, i As Integer

            _looks(0).InfoVal = New Double(_looks(0).NumStages) {}
            _looks(0).InfoMaxVal = New Double(_looks(0).NumStages) {}
            For n = 1 To _looks(0).NumStages
                ' Planned stage sizes are the final sizes in N1(0) and N2(0) scaled by each
                ' stage's information proportion.
                _looks(0).N1(n) = _looks(0).N1(0) * _looks(0).InfoPropsAct(n)
                _looks(0).N2(n) = _looks(0).N2(0) * _looks(0).InfoPropsAct(n)
                _looks(0).InfoMaxVal(n) = CalcPropInfo(_looks(0).Sig2K(n), _looks(0).N1(0))
                _looks(0).InfoVal(n) = _looks(0).InfoPropsAct(n) * _looks(0).InfoMaxVal(n)
            Next
            ' Index 0 keeps the final stage's maximum information for later use.
            _looks(0).InfoMaxVal(0) = _looks(0).InfoMaxVal(_looks(0).NumStages)

            'compute info of each look using last sample size & common ratio from first look
            v = _looks(0).N2(0) / _looks(0).N1(0) 'v2/v1 should be the same for all looks
            ' ReDim without Preserve gives each look zeroed arrays, so nothing from an earlier
            ' call carries over.
            For i = 1 To _looks(0).NumStages - 1 'skip last look because will do it below
                'already have final N1(0) from beginning, 
                'and the final N2(0) from before New Timb

                ReDim _looks(i).InfoPropsAct(_looks(0).NumStages)
                ReDim _looks(i).InfoVal(_looks(0).NumStages)
                ReDim _looks(i).InfoMaxVal(_looks(0).NumStages)
                ReDim _looks(i).N1(_looks(0).NumStages)
                ReDim _looks(i).N2(_looks(0).NumStages)
                ReDim _looks(i).FinalN1(_looks(0).NumStages)
                ReDim _looks(i).FinalN2(_looks(0).NumStages)
                ReDim _looks(i).N1In(_looks(0).NumStages)
                ReDim _looks(i).N2In(_looks(0).NumStages)
                For n = 1 To _looks(0).NumStages
                    'compute variance for looks up to current last sample
                    'For the last samples use information proportion of sample 
                    If i <= InterimLook Then
                        ' Stages the look has already reached take the observed cumulative counts,
                        ' and their proportion is the observed information over the planned
                        ' maximum.
                        If n <= i Then
                            _looks(i).N1(n) = _looks(n).M1.N
                            _looks(i).N2(n) = _looks(n).M2.N
                            _looks(i).InfoVal(n) = CalcPropInfo(_looks(0).Sig2K(n), _looks(i).N1(n))
                            _looks(i).InfoMaxVal(n) = _looks(0).InfoMaxVal(n)
                            ' FinalN1 is the maximum information scaled by Sig2K*(1-Sig2K) for
                            ' that stage.
                            _looks(i).FinalN1(n) = _looks(i).InfoMaxVal(n) * _looks(0).Sig2K(n) * (1.0# - _looks(0).Sig2K(n))
                            _looks(i).InfoPropsAct(n) = _looks(i).InfoVal(n) / _looks(i).InfoMaxVal(n)
                        Else
                            ' The remaining planned proportions are stretched so that they run
                            ' from the observed proportion at look i up to 1. For example,
                            ' observed 0.3 and planned 0.25 at look i, with 0.5 planned at stage
                            ' n, give 0.3 + 0.7*0.25/0.75 = 0.5333.
                            If MeanSpec.RemainLookProps = 0 Then
                                Dim infb2 As Double = _looks(i).InfoPropsAct(i)
                                Dim info2 As Double = 1.0#
                                Dim inferv2 As Double = _looks(0).InfoPropsAct(n)
                                Dim infer3 As Double = _looks(0).InfoPropsAct(i)
                                _looks(i).InfoPropsAct(n) = infb2 + (info2 - infb2) * (inferv2 - infer3) / (info2 - infer3)
                            Else
                                _looks(i).InfoPropsAct(n) = _looks(0).InfoPropsAct(n)
                                ' A planned proportion is kept unless it falls below the previous
                                ' stage. In that case the rescaled value is used, so proportions
                                ' do not decrease.
                                If _looks(i).InfoPropsAct(n) < _looks(i).InfoPropsAct(n - 1) Then
                                    Dim infb2 As Double = _looks(i).InfoPropsAct(i)
                                    Dim info2 As Double = 1.0#
                                    Dim inferv2 As Double = _looks(0).InfoPropsAct(n)
                                    Dim infer3 As Double = _looks(0).InfoPropsAct(i)
                                    _looks(i).InfoPropsAct(n) = infb2 + (info2 - infb2) * (inferv2 - infer3) / (info2 - infer3)
                                End If
                            End If
                            ' The maximum carries forward from stage n-1. This depends on n
                            ' ascending, which also guarantees that InfoPropsAct(i) was set before
                            ' any later stage reads it.
                            _looks(i).InfoMaxVal(n) = _looks(i).InfoMaxVal(n - 1)
                            _looks(i).InfoVal(n) = _looks(i).InfoMaxVal(n) * _looks(i).InfoPropsAct(n)
                            _looks(i).FinalN1(n) = _looks(i).InfoMaxVal(n) * _looks(0).Sig2K(n) * (1.0# - _looks(0).Sig2K(n))
                            _looks(i).N1(n) = _looks(i).FinalN1(n) * _looks(i).InfoPropsAct(n)
                        End If
                    Else
                        'sample size calculated before Timb
                        _looks(i).N1(n) = _looks(0).N1(n)
                        ' Looks beyond InterimLook take the planned sizes from look 0, with the
                        ' planned final N1 as the target size.
                        _looks(i).FinalN1(n) = _looks(0).N1(_looks(0).NumStages)
                        _looks(i).InfoVal(n) = CalcPropInfo(_looks(0).Sig2K(n), _looks(i).N1(n))
                        _looks(i).InfoMaxVal(n) = CalcPropInfo(_looks(0).Sig2K(n), _looks(i).FinalN1(n))
                        _looks(i).InfoPropsAct(n) = _looks(0).InfoPropsAct(n)
                    End If

                Next n
            Next i

            ' The last look gets its own fresh arrays because the loop above stops one short of
            ' it.
            ReDim _looks(_looks(0).NumStages).InfoPropsAct(_looks(0).NumStages)
            ReDim _looks(_looks(0).NumStages).InfoVal(_looks(0).NumStages)
            ReDim _looks(_looks(0).NumStages).InfoMaxVal(_looks(0).NumStages)
            ReDim _looks(_looks(0).NumStages).N1(_looks(0).NumStages)
            ReDim _looks(_looks(0).NumStages).N2(_looks(0).NumStages)
            ReDim _looks(_looks(0).NumStages).FinalN1(_looks(0).NumStages)
            ReDim _looks(_looks(0).NumStages).FinalN2(_looks(0).NumStages)

            ReDim _looks(_looks(0).NumStages).N1In(_looks(0).NumStages)
            ReDim _looks(_looks(0).NumStages).N2In(_looks(0).NumStages)

            ' When every look has been reached, each earlier stage copies the diagonal entry from
            ' its own look's row.
            If InterimLook = _looks(0).NumStages Then
                For i = 1 To _looks(0).NumStages - 1
                    _looks(_looks(0).NumStages).N1(i) = _looks(i).M1.N
                    _looks(_looks(0).NumStages).N2(i) = _looks(i).M2.N
                    _looks(_looks(0).NumStages).InfoPropsAct(i) = _looks(i).InfoPropsAct(i)
                    _looks(_looks(0).NumStages).FinalN1(i) = _looks(i).FinalN1(i)
                    _looks(_looks(0).NumStages).InfoVal(i) = _looks(i).InfoVal(i)
                    _looks(_looks(0).NumStages).InfoMaxVal(i) = _looks(i).InfoMaxVal(i)
                Next i
                _looks(_looks(0).NumStages).N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                _looks(_looks(0).NumStages).InfoPropsAct(_looks(0).NumStages) = 1.0#
                _looks(_looks(0).NumStages).FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                ' The final stage uses observed M1.N with proportion 1, so InfoVal and InfoMaxVal
                ' are equal, both computed with Sig2K(0).
                _looks(_looks(0).NumStages).InfoVal(_looks(0).NumStages) = CalcPropInfo(_looks(0).Sig2K(0), _looks(_looks(0).NumStages).N1(_looks(0).NumStages))
                _looks(_looks(0).NumStages).InfoMaxVal(_looks(0).NumStages) = CalcPropInfo(_looks(0).Sig2K(0), _looks(_looks(0).NumStages).N1(_looks(0).NumStages))

            Else
                ' Otherwise the last look's row is rebuilt from the planned sizes in look 0.
                For i = 1 To _looks(0).NumStages
                    _looks(_looks(0).NumStages).N1(i) = _looks(0).N1(i)
                    _looks(_looks(0).NumStages).N2(i) = _looks(0).N2(i)
                    _looks(_looks(0).NumStages).FinalN1(i) = _looks(0).N1(_looks(0).NumStages)
                    _looks(_looks(0).NumStages).FinalN2(i) = _looks(0).N2(_looks(0).NumStages)
                    _looks(_looks(0).NumStages).InfoVal(i) = CalcPropInfo(_looks(0).Sig2K(i), _looks(_looks(0).NumStages).N1(i))
                    _looks(_looks(0).NumStages).InfoMaxVal(i) = CalcPropInfo(_looks(0).Sig2K(i), _looks(_looks(0).NumStages).FinalN1(i))
                    _looks(_looks(0).NumStages).InfoPropsAct(i) = _looks(0).InfoPropsAct(i)
                Next
            End If

        End Sub
        ''' <summary>
        ''' Records InterimLook as the stored stage and as the final stage count on looks 0 through
        ''' _lookCount.
        ''' </summary>
        Private Sub SetFinalStages()
            _storedStage = InterimLook
            For i = 0 To _lookCount
                _looks(i).NumStagesFinal = InterimLook
            Next
        End Sub

    End Class
End Namespace
