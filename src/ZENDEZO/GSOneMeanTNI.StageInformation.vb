' Works out, for each look of a group-sequential design, the per-stage sample sizes, information,
' information fractions and degrees of freedom held in _looks, and records the final stage count.
' Look 0 holds the planned design, built from its total N1(0) and planned fractions. Each later
' look mixes actual sample sizes from stages already seen with projected values for stages still
' to come. Both routines read FinalGroup. Stages are indexed 1 to NumStages, with index 0 left for
' totals.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.Spreadsheet
Imports GrapeCity.Spreadsheet.Data
Imports System.Security.Permissions
Imports System.Runtime.InteropServices.Marshal

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTNI

#Region " Private Variables "

#End Region

#Region " Private Methods "

    ' *******************************************************************
    '       PRIVATE METHODS
    ' *******************************************************************

    '####################################################
    '       ComputeStageInformation -- Look Criteria
    '
    '               "N"
    '####################################################
    'This -- Calculate remaining "N" for each look in the blocks of looks scenario and the remaining looks proportionallity scenario
    ' trial == TNI (GSTrialTypes.TrialNI)
    Private Sub ComputeStageInformation()


        Dim M2N As Double       'Temporary variable for sample size ratio
        Dim i As Integer        'loop counter
        Dim j As Integer

        'calculate total information for first look
        _looks(0).InfoVal = New Double(_looks(0).NumStages) {}
        _looks(0).InfoMaxVal = New Double(_looks(0).NumStages) {}
        _looks(0).df = New Double(_looks(0).NumStages) {}

        ' Each planned stage takes its share of the total sample size from the planned fraction.
        ' Its maximum information always uses the full N1(0), so InfoVal is that fraction of the
        ' full-sample information.
        For j = 1 To _looks(0).NumStages

            _looks(0).N1(j) = _looks(0).N1(0) * _looks(0).InfoPropsAct(j)
            _looks(0).N2(j) = _looks(0).N2(0) * _looks(0).InfoPropsAct(j)

            _looks(0).InfoMaxVal(j) = RENLEVO.ComputeInformation(_looks(0).Sig1K(j), _looks(0).N1(0))
            _looks(0).InfoVal(j) = _looks(0).InfoPropsAct(j) * _looks(0).InfoMaxVal(j)
            _looks(0).df(j) = _looks(0).N1(j) - 1
        Next j

        'calculate final information
        _looks(0).InfoMaxVal(0) = _looks(0).InfoMaxVal(_looks(0).NumStages)


        ' Ratio of the planned group 2 total to the group 1 total.
        M2N = (_looks(0).N2(0) / _looks(0).N1(0))

        'Calculation of final power for blocks of looks scenario


        'calculate final information
        For j = 1 To (_looks(0).NumStages - 1)
            With _looks(j)
                ' These arrays are replaced for every look, but Sig1Stg and Sig1K are not, so they
                ' must already hold NumStages+1 entries.
                .InfoPropsAct = New Double(_looks(0).NumStages) {}
                .InfoVal = New Double(_looks(0).NumStages) {}
                .InfoMaxVal = New Double(_looks(0).NumStages) {}
                .N1 = New Double(_looks(0).NumStages) {}
                .N2 = New Double(_looks(0).NumStages) {}
                .FinalN1 = New Double(_looks(0).NumStages) {}
                .FinalN2 = New Double(_looks(0).NumStages) {}
                .N1In = New Double(_looks(0).NumStages) {}
                .N2In = New Double(_looks(0).NumStages) {}
                .df = New Double(_looks(0).NumStages) {}

                For i = 1 To _looks(0).NumStages

                    ' Looks past FinalGroup keep the planned look-0 design instead of using
                    ' observed data.
                    If j <= FinalGroup Then

                        ' Stages up to and including look j use observed sample sizes from look i.
                        ' FinalN1 turns the planned maximum information back into a sample size by
                        ' multiplying by look 0's Sig1K squared.
                        If i <= j Then

                            .N1(i) = _looks(i).M1.N
                            .N2(i) = _looks(i).M2.N
                            .InfoVal(i) = RENLEVO.ComputeInformation(.Sig1Stg(i), .N1(i))
                            .InfoMaxVal(i) = _looks(0).InfoMaxVal(i)
                            .FinalN1(i) = .InfoMaxVal(i) * (_looks(0).Sig1K(i) ^ 2)
                            .InfoPropsAct(i) = .InfoVal(i) / .InfoMaxVal(i)
                        Else

                            ' i only rises, so stage j of this look is already set when later
                            ' stages read it. The rescaled fraction keeps the observed fraction at
                            ' j and spreads what is left in proportion to the planned gaps. For
                            ' example, observed 0.5, planned 0.4 at j and 0.7 at i gives 0.5 + 0.5
                            ' × 0.3 / 0.6 = 0.75.
                            If _meanType.RemainLookProps = 0 Then
                                .InfoPropsAct(i) = _looks(j).InfoPropsAct(j) + (1 - _looks(j).InfoPropsAct(j)) * (_looks(0).InfoPropsAct(i) - _looks(0).InfoPropsAct(j)) / (1 - _looks(0).InfoPropsAct(j))
                            Else
                                .InfoPropsAct(i) = _looks(0).InfoPropsAct(i)
                                ' The planned fraction is used unless it would fall below the
                                ' previous stage, so the fractions never decrease across stages.
                                If .InfoPropsAct(i) < .InfoPropsAct(i - 1) Then
                                    .InfoPropsAct(i) = _looks(j).InfoPropsAct(j) + (1 - _looks(j).InfoPropsAct(j)) * (_looks(0).InfoPropsAct(i) - _looks(0).InfoPropsAct(j)) / (1 - _looks(0).InfoPropsAct(j))
                                End If
                            End If

                            ' Stages after j keep the maximum information of the last stage seen,
                            ' so that value is carried forward stage by stage.
                            .InfoMaxVal(i) = .InfoMaxVal(i - 1)
                            .InfoVal(i) = .InfoMaxVal(i) * .InfoPropsAct(i)
                            ' Projected sample size is the carried-forward information times this
                            ' look's Sig1K squared, scaled by the stage's fraction. N2 is left at
                            ' zero for these stages.
                            .FinalN1(i) = .InfoMaxVal(i) * (.Sig1K(i) ^ 2)
                            .N1(i) = .FinalN1(i) * .InfoPropsAct(i)
                        End If
                    Else
                        ' Planned values are used: actual N per stage, with the planned last-stage
                        ' N as the final size.
                        .N1(i) = _looks(0).N1(i)
                        .FinalN1(i) = _looks(0).N1(_looks(0).NumStages)
                        .InfoVal(i) = RENLEVO.ComputeInformation(.Sig1Stg(i), .N1(i))
                        .InfoMaxVal(i) = RENLEVO.ComputeInformation(.Sig1K(i), .FinalN1(i))
                        .InfoPropsAct(i) = _looks(0).InfoPropsAct(i)
                    End If
                    .df(i) = .N1(i) - 1
                Next i
            End With
        Next j


        'Find Final Values

        With _looks(_looks(0).NumStages)
            ' The last look is rebuilt in full. Its entries are filled only from looks 1 to
            ' NumStages-1, which the loop above has already completed.
            .InfoPropsAct = New Double(_looks(0).NumStages) {}
            .InfoVal = New Double(_looks(0).NumStages) {}
            .InfoMaxVal = New Double(_looks(0).NumStages) {}
            .N1 = New Double(_looks(0).NumStages) {}
            .N2 = New Double(_looks(0).NumStages) {}
            .FinalN1 = New Double(_looks(0).NumStages) {}
            .FinalN2 = New Double(_looks(0).NumStages) {}
            .N1In = New Double(_looks(0).NumStages) {}
            .N2In = New Double(_looks(0).NumStages) {}
            .df = New Double(_looks(0).NumStages) {}

            ' When the final group is the last stage, stage j is taken from the diagonal entry of
            ' look j, which is the value that look computed from observed data.
            If FinalGroup = _looks(0).NumStages Then

                For j = 1 To (_looks(0).NumStages - 1)

                    .N1(j) = _looks(j).M1.N
                    .InfoPropsAct(j) = _looks(j).InfoPropsAct(j)
                    .FinalN1(j) = _looks(j).FinalN1(j)
                    .InfoVal(j) = _looks(j).InfoVal(j)
                    .InfoMaxVal(j) = _looks(j).InfoMaxVal(j)
                    .df(j) = _looks(j).df(j)
                Next j

                .N1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                ' At the last stage observed and maximum information are computed from the same
                ' Sig1Stg and N, so the fraction of 1 agrees with them.
                .InfoPropsAct(_looks(0).NumStages) = 1
                .FinalN1(_looks(0).NumStages) = _looks(_looks(0).NumStages).M1.N
                .InfoVal(_looks(0).NumStages) = RENLEVO.ComputeInformation(.Sig1Stg(_looks(0).NumStages), .N1(_looks(0).NumStages))
                .InfoMaxVal(_looks(0).NumStages) = RENLEVO.ComputeInformation(.Sig1Stg(_looks(0).NumStages), .N1(_looks(0).NumStages))
                .df(_looks(0).NumStages) = .N1(_looks(0).NumStages) - 1
            Else

                ' Otherwise the last look repeats the planned-design values, as looks past
                ' FinalGroup do above.
                For j = 1 To _looks(0).NumStages
                    .N1(j) = _looks(0).N1(j)
                    .FinalN1(j) = _looks(0).N1(_looks(0).NumStages)
                    .InfoVal(j) = RENLEVO.ComputeInformation(.Sig1Stg(j), .N1(j))
                    .InfoMaxVal(j) = RENLEVO.ComputeInformation(.Sig1K(j), .FinalN1(j))
                    .InfoPropsAct(j) = _looks(0).InfoPropsAct(j)
                    .df(j) = .N1(j) - 1
                Next j
            End If
        End With


    End Sub

    '####################################################
    '       ApplyFinalStageCount -- Look Criteria
    '
    '               "N" 
    '   Remaining Looks based on Block
    '
    '####################################################
    'This -- determines the final look number in the scenario of having changes in the interim looks after a certain look number
    ' For blocks scenario
    ' trial type == TNI (GSTrialTypes.TrialNI)
    Private Sub ApplyFinalStageCount()

        'Select look with change in number of looks remaining
        _columnWidth = FinalGroup

        'Value to determine change in looks
        '================================================
        '
        '   For Each Look (_lookCount):
        '
        '================================================
        Dim i As Integer
        ' The loop is inclusive of _lookCount, so _looks must hold _lookCount+1 entries. Every
        ' look, including look 0, gets the same final stage count.
        For i = 0 To _lookCount
            _looks(i).NumStagesFinal = FinalGroup
        Next i
    End Sub

#End Region

End Class
End Namespace
