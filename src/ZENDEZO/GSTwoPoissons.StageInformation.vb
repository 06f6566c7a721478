Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissons

    '###################################################################################################################################################
    '                                                       Sample Size Stages
    '###################################################################################################################################################
    '-------------------------------------------------------------------------------------
    'The following is the main sample size calculations for each stage using information
    'parameters.  It includes the following sections:
    '   1. Information Values
    '   2. Information Proportions
    '   3. Take REMAIN into account.
    '   4. Sample sizes at the final stage
    '-------------------------------------------------------------------------------------
    'Find out what type (Remaining or prop or OBF) for all of the Stages
    'All sample size calculations are based on the information values and proportions
    Private Sub ComputeStageInfo()

        'Declare Local Variables
        Dim g As Integer
        Dim i As Integer
        Dim Slope1 As Double, Intersect1 As Double, Slope2 As Double, Intersect2 As Double

        'Calculate the Information Values and Proportions for the first sample.
        'Information Values: Info is function of sample size and Sigma
        With _looks(0)
            ReDim .InfoVal(.NumStages)
            ReDim .InfoMaxVal(.NumStages)
            For g = 1 To .NumStages
                ' Index 0 holds the overall sample size, and each stage takes its information
                ' proportion of it.
                .N1(g) = .N1(0) * .InfoPropsAct(g)
                .N2(g) = .N2(0) * .InfoPropsAct(g)
                .InfoMaxVal(g) = InfoTwoPoissons(_looks(0).Sig1K(g), _looks(0).Sig2K(g), .N1(0), .N2(0))
                .InfoVal(g) = .InfoPropsAct(g) * .InfoMaxVal(g)
            Next g
            ' Index 0 mirrors the last stage's maximum information.
            .InfoMaxVal(0) = .InfoMaxVal(_looks(0).NumStages)
        End With

        Dim Ratio As Double
        ' N2(0) must be nonzero. Ratio is applied to every look's final sample sizes below.
        Ratio = _looks(0).N1(0) / _looks(0).N2(0)
        'Start counting Group for g = 1 to NumStages - 1
        'Calculate Info Values, Proportions, Final N1, Final N2,
        'and Remaining Proportions... then other N1's and N2's
        For g = 1 To _looks(0).NumStages - 1

            'Redimension all arrays
            With _looks(g)
                ' ReDim without Preserve clears these arrays. Sig1K, Sig2K, Sig1Stg and Sig2Stg
                ' are not resized here, so they must already hold NumStages + 1 entries for this
                ' look.
                ReDim .InfoPropsAct(_looks(0).NumStages), .InfoVal(_looks(0).NumStages), .InfoMaxVal(_looks(0).NumStages)
                ReDim .N1(_looks(0).NumStages), .N2(_looks(0).NumStages)
                ReDim .FinalN1(_looks(0).NumStages), .FinalN2(_looks(0).NumStages)
                ReDim .N1In(_looks(0).NumStages), .N2In(_looks(0).NumStages)
            End With

            'Information Proportions - used to create sample sizes at each stage 1 to NumStages
            'If i <= g, the Proportions are from the user entered information proportions.
            For i = 1 To _looks(0).NumStages
                With _looks(g)
                    ' Looks up to _firstIndex rebuild their stages from the entered sample sizes.
                    ' Later looks copy look 0's planned values unchanged.
                    If g <= _firstIndex Then    'Just use the user entered values
                        If i <= g Then   'Just use the user entered values
                            .N1(i) = _looks(i).M1.N
                            .N2(i) = _looks(i).M2.N
                            .InfoVal(i) = InfoTwoPoissons(.Sig1Stg(i), .Sig2Stg(i), .N1(i), .N2(i))
                            .InfoMaxVal(i) = _looks(0).InfoMaxVal(i)
                            .FinalN1(i) = .InfoMaxVal(i) * (.Sig1K(i) + .Sig2K(i) * Ratio)
                            .FinalN2(i) = .FinalN1(i) / Ratio
                            .InfoPropsAct(i) = .InfoVal(i) / .InfoMaxVal(i)

                        ElseIf i > g Then   'If i > g, then the proportions depends on the REMAIN value.
                            'If REMAIN = prop
                            If MeanType.RemainLookProps = 0 Then
                                Slope1 = _looks(g).InfoPropsAct(g)  'Proportions in second array
                                Slope2 = 1.0  'The slope of the array you are interpolating to
                                Intersect1 = _looks(0).InfoPropsAct(i)  'Proportions in first array
                                Intersect2 = _looks(0).InfoPropsAct(g)  'Proportions in first array
                                ' Maps the planned proportions left after stage g, the range from
                                ' the planned stage-g value to 1, onto the range from look g's
                                ' actual stage-g proportion to 1. For example, an actual 0.4, a
                                ' planned 0.5 at g and a planned 0.75 at i give 0.4 + 0.6 * 0.25 /
                                ' 0.5 = 0.7. The planned stage-g proportion must be below 1, or
                                ' this divides by zero.
                                .InfoPropsAct(i) = Slope1 + (Slope2 - Slope1) * (Intersect1 - Intersect2) / (Slope2 - Intersect2)

                            Else 'if REMAIN = OBF
                                .InfoPropsAct(i) = _looks(0).InfoPropsAct(i)
                                ' Under OBF the planned proportion is kept unless it falls below
                                ' the value already set for the previous stage. Only then is it
                                ' rescaled the same way as under prop.
                                If .InfoPropsAct(i) < .InfoPropsAct(i - 1) Then
                                    Slope1 = _looks(g).InfoPropsAct(g)  'Proportions in second array
                                    Slope2 = 1.0  'The slope of the array you are interpolating to
                                    Intersect1 = _looks(0).InfoPropsAct(i)  'Proportions in first array
                                    Intersect2 = _looks(0).InfoPropsAct(g)  'Proportions in first array
                                    .InfoPropsAct(i) = Slope1 + (Slope2 - Slope1) * (Intersect1 - Intersect2) / (Slope2 - Intersect2)
                                End If
                            End If
                            ' Carries the maximum information forward from stage i - 1. This
                            ' relies on i rising, so that stage g was filled by the entered-values
                            ' branch before any later stage reads it.
                            .InfoMaxVal(i) = .InfoMaxVal(i - 1)
                            .InfoVal(i) = .InfoMaxVal(i) * .InfoPropsAct(i)

                            .FinalN1(i) = .InfoMaxVal(i) * (.Sig1K(i) + .Sig2K(i) * Ratio)
                            .FinalN2(i) = .FinalN1(i) / Ratio
                            .N1(i) = .FinalN1(i) * .InfoPropsAct(i)
                            .N2(i) = .FinalN2(i) * .InfoPropsAct(i)
                        End If

                    Else    'If g > REMAIN Stage, all proportions are the same (prop)
                        .N1(i) = _looks(0).N1(i)
                        .N2(i) = _looks(0).N2(i)
                        .FinalN1(i) = _looks(0).N1(_looks(0).NumStages)
                        .FinalN2(i) = _looks(0).N2(_looks(0).NumStages)
                        .InfoVal(i) = InfoTwoPoissons(.Sig1Stg(i), .Sig2Stg(i), .N1(i), .N2(i))
                        .InfoMaxVal(i) = InfoTwoPoissons(.Sig1K(i), .Sig2K(i), .FinalN1(i), .FinalN2(i))
                        .InfoPropsAct(i) = _looks(0).InfoPropsAct(i)
                    End If
                End With
            Next i
        Next g

        'If REMAIN = prop, then the entire Proportions array at prop is the same for the final stage
        With _looks(_looks(0).NumStages)
            'Define information proportions array for the final stage.
            ReDim .InfoPropsAct(_looks(0).NumStages), .InfoVal(_looks(0).NumStages), .InfoMaxVal(_looks(0).NumStages)
            ReDim .N1(_looks(0).NumStages), .N2(_looks(0).NumStages)
            ReDim .FinalN1(_looks(0).NumStages), .FinalN2(_looks(0).NumStages)
            ReDim .N1In(_looks(0).NumStages), .N2In(_looks(0).NumStages)

            'Just use the user entered values and everything is constant
            If _firstIndex = _looks(0).NumStages Then
                For i = 1 To _looks(0).NumStages - 1
                    .N1(i) = _looks(i).M1.N
                    .N2(i) = _looks(i).M2.N
                    .InfoPropsAct(i) = _looks(i).InfoPropsAct(i)
                    .FinalN1(i) = _looks(i).FinalN1(i)
                    .FinalN2(i) = _looks(i).FinalN2(i)
                    .InfoVal(i) = _looks(i).InfoVal(i)
                    .InfoMaxVal(i) = _looks(i).InfoMaxVal(i)
                Next i
                .N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N     'At .NumStages value
                .N2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N    'At .NumStages value
                .InfoPropsAct(_looks(0).NumStages) = 1.0
                .FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N     'At .NumStages value
                .FinalN2(_looks(0).NumStages) = _looks(_looks(0).NumStages).M2.N    'At .NumStages value
                .InfoVal(_looks(0).NumStages) = InfoTwoPoissons(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages))     'At .NumStages value
                ' Uses the same arguments as the line above, so the final stage's information
                ' equals its maximum, matching the proportion of 1.
                .InfoMaxVal(_looks(0).NumStages) = InfoTwoPoissons(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages))     'At .NumStages value

            Else 'Proportions for the final stage is a prop
                For i = 1 To _looks(0).NumStages
                    .N1(i) = _looks(0).N1(i)
                    .N2(i) = _looks(0).N2(i)
                    .FinalN1(i) = _looks(0).N1(_looks(0).NumStages)
                    .FinalN2(i) = _looks(0).N2(_looks(0).NumStages)
                    .InfoVal(i) = InfoTwoPoissons(.Sig1Stg(i), .Sig2Stg(i), .N1(i), .N2(i))
                    .InfoMaxVal(i) = InfoTwoPoissons(.Sig1K(i), .Sig2K(i), .FinalN1(i), .FinalN2(i))
                    .InfoPropsAct(i) = _looks(0).InfoPropsAct(i)
                Next i
            End If
        End With

    End Sub

    '-------------------------------------------------------------------------------------
    'Section Five: Information Group at Each Stage
    'In this stage, we define the number of completed groups.
    'The final number of stages is the number of stages that were input.
    Private Sub SetFinalStages()

        Padding = _firstIndex

        Dim i As Integer
        ' Covers looks 0 through _lastIndex inclusive, so _looks needs at least _lastIndex + 1
        ' elements.
        For i = 0 To _lastIndex
            _looks(i).NumStagesFinal = _firstIndex
        Next i
    End Sub


End Class

End Namespace
