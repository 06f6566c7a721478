Imports System.Math
Imports Microsoft.Win32
Imports RENLEVO.GlobalProcedures
Imports Extreme.Statistics
Imports Extreme.Mathematics
Imports System.Drawing.Printing
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoPropsNI

        ''' <summary>
        ''' Turns per-look subject counts into running totals, then derives each look's share of the
        ''' final total and its information. Looks are indexed 1 to _looks(0).NumStages; index 0
        ''' holds the design.
        ''' </summary>
        Private Sub ComputeMeanResults()

            'Update the cumulative number of subjects.

            'Declarations
            Dim K As Integer
            Dim K2 As Integer
            Dim N1 As Double
            Dim N2 As Double
            Dim CumN1 As Double
            Dim CumN2 As Double


            CumN1 = 0
            CumN2 = 0
            K2 = 1
            For K = K2 To _looks(0).NumStages
                N1 = _looks(0).N1In(K)
                N2 = _looks(0).N2In(K)
                ' A positive count already stored on a look counts as observed and replaces the
                ' running total. Zero means not yet observed, so the planned increment is added.
                ' With increments of 50, look 1 observed at 60 and look 2 unobserved gives 60 then
                ' 110.
                If _looks(K).M1.N > 0 Then
                    CumN1 = _looks(K).M1.N
                Else
                    CumN1 = CumN1 + N1
                End If
                If _looks(K).M2.N > 0 Then
                    CumN2 = _looks(K).M2.N
                Else
                    CumN2 = CumN2 + N2
                End If
                ' This overwrites the look's counts, so a second call treats every look as
                ' observed.
                _looks(K).M1.N = CumN1
                _looks(K).M2.N = CumN2
                _looks(K).Dif.N = CumN1 + CumN2
            Next K

            'Allocate memory for arrays.
            ReDim _meanType.PctN(_looks(0).NumStages)
            ReDim _meanType.Sigma1(_looks(0).NumStages)
            ReDim _meanType.Sigma2(_looks(0).NumStages)
            ReDim _meanType.Info(_looks(0).NumStages)

            ' This guard keeps the division below from using a zero final total.
            If _looks(_looks(0).NumStages).Dif.N > 0 Then
                For K = 1 To _looks(0).NumStages
                    ' The share is relative to the last look's combined total. For example, 60 of
                    ' 240 gives 25.
                    _meanType.PctN(K) = _looks(K).Dif.N / _looks(_looks(0).NumStages).Dif.N * 100
                    Dim Sig1 As Double = _meanType.Sigma1(K)
                    ' A nonpositive sigma falls back to 1 so the denominator cannot vanish through
                    ' the sigma terms.
                    If Sig1 <= 0 Then Sig1 = 1
                    Dim Sig2 As Double = _meanType.Sigma2(K)
                    If Sig2 <= 0 Then Sig2 = 1
                    _meanType.Info(K) = 0
                    ' Info is n1*n2/(n2*s1^2 + n1*s2^2), that is 1/(s1^2/n1 + s2^2/n2). With 100
                    ' per group and both sigmas 1, it is 10000/200 = 50.
                    Dim Num As Double = _looks(K).M1.N * _looks(K).M2.N
                    Dim Den As Double = _looks(K).M2.N * Sig1 * Sig1 + _looks(K).M1.N * Sig2 * Sig2
                    If Den > 0 Then _meanType.Info(K) = Num / Den Else _meanType.Info(K) = 0
                Next K
            Else
                'If the total number of subjects is zero then the percent is based on the stage number.
                For K = 1 To _looks(0).NumStages
                    ' With four stages, look 1 gets 25, look 2 gets 50, and so on.
                    _meanType.PctN(K) = K / _looks(0).NumStages * 100
                    _meanType.Info(K) = 0
                Next K
            End If

        End Sub

        ''' <summary>
        ''' Builds, for each look, its view of every stage. Looks up to BaseIndex hold observed
        ''' counts and projections. Later looks copy the original design in _looks(0). The last look
        ''' is handled separately after the loop.
        ''' </summary>
        Private Sub ComputeInformation()

            'Update the look information and match look proportions based on values of N1 and N2 in the original design
            'If random, then the look proportions of the remaining stages are interpolated from the last accrued look.
            'If sequential, then new and original look proportions are matched.


            'Declarations
            Dim K As Integer
            Dim J As Integer
            Dim LastN1 As Double
            Dim Ratio As Double
            Dim LookN1 As Double
            Dim LookN1In As Double
            Dim InfoMaxVal As Double


            'Set N1 and N2 at each stage of the original design from the look proportions.
            With _looks(0)
                ReDim .InfoVal(.NumStages)
                ReDim .InfoMaxVal(.NumStages)
                For K = 1 To .NumStages
                    ' The design's per-stage counts scale its totals in N1(0) and N2(0) by the
                    ' planned information proportion.
                    .N1(K) = .N1(0) * .InfoPropsAct(K)
                    .N2(K) = .N2(0) * .InfoPropsAct(K)
                    .InfoMaxVal(K) = CalcInfoVal(_looks(0).Sig1K(K), _looks(0).Sig2K(K), .N1(0), .N2(0), _meanType.VarEstType)
                    .InfoVal(K) = .InfoPropsAct(K) * .InfoMaxVal(K)
                Next
                ' Slot 0 carries the maximum information of the last stage.
                .InfoMaxVal(0) = .InfoMaxVal(_looks(0).NumStages)
            End With
            ' The design's group ratio. With 200 and 100, Ratio is 2. It assumes N2(0) is nonzero.
            Ratio = _looks(0).N1(0) / _looks(0).N2(0)
            'Start J at 1 instead of 0, since _looks(0) was set above.
            For J = 1 To _looks(0).NumStages - 1
                With _looks(J)

                    'Allocate memory for this repeat.
                    ReDim .InfoPropsAct(_looks(0).NumStages)
                    ReDim .InfoVal(_looks(0).NumStages)
                    ReDim .InfoMaxVal(_looks(0).NumStages)
                    ReDim .N1(_looks(0).NumStages)
                    ReDim .N2(_looks(0).NumStages)
                    ReDim .FinalN1(_looks(0).NumStages)
                    ReDim .FinalN2(_looks(0).NumStages)
                    ReDim .N1In(_looks(0).NumStages)
                    ReDim .N2In(_looks(0).NumStages)

                    For K = 1 To _looks(0).NumStages


                        'If this K is <= J, then the values already exist.
                        'Store the current values in the final arrays.
                        'If this K is > J, then compute new final sample size

                        If J <= BaseIndex Then
                            ' Stages this look has already reached take their observed counts from
                            ' the look at that stage.
                            If K <= J Then
                                'Store current values
                                .N1(K) = _looks(K).M1.N
                                .N2(K) = _looks(K).M2.N
                                .InfoVal(K) = CalcInfoVal(.Sig1Stg(K), .Sig2Stg(K), .N1(K), .N2(K), _meanType.VarEstType)
                                .InfoMaxVal(K) = _looks(0).InfoMaxVal(K)
                                .FinalN1(K) = .InfoMaxVal(K) * (.Sig1K(K) * (1 - .Sig1K(K)) + .Sig2K(K) * (1 - .Sig2K(K)) * Ratio)
                                .FinalN2(K) = .FinalN1(K) / Ratio
                                'Update look info props accrued
                                .InfoPropsAct(K) = .InfoVal(K) / .InfoMaxVal(K)

                            Else
                                'New Values
                                'Update look info props accrued (interpolate if Random or match original if Sequential)

                                If _meanType.RemainLookProps = 0 Then 'If random
                                    LastN1 = _looks(J).InfoPropsAct(J)
                                    InfoMaxVal = 1
                                    LookN1 = _looks(0).InfoPropsAct(K)
                                    LookN1In = _looks(0).InfoPropsAct(J)
                                    ' This maps the design's proportions above stage J onto the
                                    ' span from the observed proportion up to 1. Observed 0.4 with
                                    ' design 0.3 at J and 0.65 at K gives 0.4 + 0.6*0.35/0.7 =
                                    ' 0.7. It needs the design proportion at J below 1.
                                    .InfoPropsAct(K) = LastN1 + (InfoMaxVal - LastN1) * (LookN1 - LookN1In) / (InfoMaxVal - LookN1In)

                                Else    'if fixed
                                    'First, match the original design.
                                    .InfoPropsAct(K) = _looks(0).InfoPropsAct(K)
                                    ' Keeping the design value must not let a proportion fall
                                    ' below the previous stage. Stage K-1 is always filled first
                                    ' because K runs upward.
                                    If .InfoPropsAct(K) < .InfoPropsAct(K - 1) Then

                                        'Random adjustment needed
                                        LastN1 = _looks(J).InfoPropsAct(J)
                                        InfoMaxVal = 1
                                        LookN1 = _looks(0).InfoPropsAct(K)
                                        LookN1In = _looks(0).InfoPropsAct(J)
                                        .InfoPropsAct(K) = LastN1 + (InfoMaxVal - LastN1) * (LookN1 - LookN1In) / (InfoMaxVal - LookN1In)

                                    End If
                                End If

                                'Update MaxVal
                                .InfoMaxVal(K) = .InfoMaxVal(K - 1)

                                'Update InfoVal
                                .InfoVal(K) = .InfoMaxVal(K) * .InfoPropsAct(K)

                                'Update Final N1 and N2
                                .FinalN1(K) = .InfoMaxVal(K) * (.Sig1K(K) * (1 - .Sig1K(K)) + .Sig2K(K) * (1 - .Sig2K(K)) * Ratio)
                                .FinalN2(K) = .FinalN1(K) / Ratio

                                'Calculate new N1 and N2 for this stage
                                .N1(K) = .FinalN1(K) * .InfoPropsAct(K)
                                .N2(K) = .FinalN2(K) * .InfoPropsAct(K)

                            End If
                        Else
                            ' Looks past BaseIndex have nothing accrued yet and follow the design.
                            .N1(K) = _looks(0).N1(K)
                            .N2(K) = _looks(0).N2(K)
                            .FinalN1(K) = _looks(0).N1(_looks(0).NumStages)
                            .FinalN2(K) = _looks(0).N2(_looks(0).NumStages)
                            .InfoVal(K) = CalcInfoVal(.Sig1Stg(K), .Sig2Stg(K), .N1(K), .N2(K), _meanType.VarEstType)
                            .InfoMaxVal(K) = CalcInfoVal(.Sig1K(K), .Sig2K(K), .FinalN1(K), .FinalN2(K), _meanType.VarEstType)
                            .InfoPropsAct(K) = _looks(0).InfoPropsAct(K)

                        End If

                    Next

                End With
            Next

            'Set final stage equal to final stage in original design
            With _looks(0)
                With _looks(.NumStages)
                    ReDim .InfoPropsAct(_looks(0).NumStages)
                    ReDim .InfoVal(_looks(0).NumStages)
                    ReDim .InfoMaxVal(_looks(0).NumStages)
                    ReDim .N1(_looks(0).NumStages)
                    ReDim .N2(_looks(0).NumStages)
                    ReDim .FinalN1(_looks(0).NumStages)
                    ReDim .FinalN2(_looks(0).NumStages)
                    ReDim .N1In(_looks(0).NumStages)
                    ReDim .N2In(_looks(0).NumStages)

                    ' When every stage has accrued, the last look gathers each earlier look's own
                    ' stage.
                    If BaseIndex = _looks(0).NumStages Then
                        'If max stages is set, then set last look in the look array to the values of the earlier looks
                        For K = 1 To _looks(0).NumStages - 1
                            .N1(K) = _looks(K).M1.N
                            .N2(K) = _looks(K).M2.N
                            .InfoPropsAct(K) = _looks(K).InfoPropsAct(K)
                            .FinalN1(K) = _looks(K).FinalN1(K)
                            .FinalN2(K) = _looks(K).FinalN2(K)
                            .InfoVal(K) = _looks(K).InfoVal(K)
                            .InfoMaxVal(K) = _looks(K).InfoMaxVal(K)
                        Next K

                        .N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                        .N2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                        ' At the last stage the observed counts are the final counts, so the
                        ' proportion is 1 and the value matches the maximum information.
                        .InfoPropsAct(_looks(0).NumStages) = 1
                        .FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                        .FinalN2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N
                        .InfoVal(_looks(0).NumStages) = CalcInfoVal(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages), _meanType.VarEstType)
                        .InfoMaxVal(_looks(0).NumStages) = CalcInfoVal(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages), _meanType.VarEstType)

                    Else
                        For K = 1 To _looks(0).NumStages
                            .N1(K) = _looks(0).N1(K)
                            .N2(K) = _looks(0).N2(K)
                            .FinalN1(K) = _looks(0).N1(_looks(0).NumStages)
                            .FinalN2(K) = _looks(0).N2(_looks(0).NumStages)
                            .InfoVal(K) = CalcInfoVal(.Sig1Stg(K), .Sig2Stg(K), .N1(K), .N2(K), _meanType.VarEstType)
                            .InfoMaxVal(K) = CalcInfoVal(.Sig1K(K), .Sig2K(K), .FinalN1(K), .FinalN2(K), _meanType.VarEstType)
                            .InfoPropsAct(K) = _looks(0).InfoPropsAct(K)
                        Next
                    End If
                End With
            End With
        End Sub

        ''' <summary>
        ''' Fixes the final stage of every look, the design at index 0 included, at BaseIndex.
        ''' </summary>
        Private Sub SetFinalStages()

            Precision = BaseIndex

            ' The loop covers 0 through EntryCount inclusive, so _looks needs EntryCount + 1
            ' entries.
            For K = 0 To EntryCount
                _looks(K).NumStagesFinal = BaseIndex
            Next K

        End Sub


    End Class

End Namespace
