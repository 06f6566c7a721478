' Marks which stopping boundary, if any, each interim analysis's Z statistic crossed in a group
' sequential design. FlagBoundaryCrossings reads design settings from _looks(0) and walks analyses
' 1 to Size. It compares each _looks(k).Z against the k-th entries of the bound arrays held in
' _looks(Ind) and writes a _CrossType into BoundaryHits(k). The design code picks which bound sets
' (BE, BH, BFE, BFH) are consulted. The alternative hypothesis picks the direction: when it equals
' Two_Sided, efficacy lies above HiBndZ; otherwise the comparisons are mirrored so that efficacy
' lies below LoBndZ.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoProps

    ''' <summary>
    ''' Crossing kinds stored in BoundaryHits. FlagBoundaryCrossings assigns only CrossEfficacy and
    ''' CrossFutility. An analysis whose Z crosses nothing, or is missing, keeps whatever value
    ''' BoundaryHits(k) already held.
    ''' </summary>
    Public Enum _CrossType
        NoCross = 0
        CrossEfficacy = 1
        CrossFutility = 2
    End Enum

    'Holds the information indicating analysis which crossed a boundary.

    'Holds the number of the last analysis.

    'An array which holds all the information from the tables and
    '   the calculations.

    'Flags, for each analysis, which boundary the Z statistic crossed.
    Private Sub FlagBoundaryCrossings(Ind As Integer)

        ' Design codes compared against _looks(0).GSDesign. A code outside 1 to 9 matches no Case,
        ' so no analysis is flagged.
        Const OneSided = 1
        Const TwoSidedSymmetric = 2
        Const OneSidedAsymmetric = 3
        Const TwoSided = 4
        Const TwoSidedAsymmetric = 5
        Const ModifiedAsymmSymmFut = 6
        Const OneSidedSymmetric = 7
        Const ModifiedSymmetricAsymmFut = 8
        Const ModifiedSymmetric = 9
        ' Value of _looks(0).AlternativeHypo that selects the upper-tail comparisons. It shares
        ' the number 2 with TwoSidedSymmetric but is compared against a different field.
        Const Two_Sided = 2
        ' Sentinel marking an analysis with no Z statistic. It is compared by exact equality, so
        ' the stored missing value must be exactly this number.
        Const LO_MISSING As Double = -1.7E+308

        Dim k As Integer
        ' Zeroes the first cumulative spent entry at index 0 on every call, before any crossing is
        ' checked.
        _looks(0).BE.LoSpentCum(0) = 0
        ' Index 0 of _looks holds design-level settings, not an analysis. Every analysis k is
        ' judged against the bounds of the single look Ind, not against its own.
        For k = 1 To Size

            'Check one sided designs
            Select Case _looks(0).GSDesign
                ' Only the BE efficacy bound is checked. For example, with a Two_Sided
                ' alternative, Z = 2.4 and BE.HiBndZ(k) = 2.1, the analysis is flagged
                ' CrossEfficacy.
                Case OneSided

                    'A missing Z statistic is not checked against the bounds
                    If _looks(k).Z <> LO_MISSING Then
                        If _looks(0).AlternativeHypo = Two_Sided Then
                            If _looks(k).Z > _looks(Ind).BE.HiBndZ(k) Then
                                BoundaryHits(k) = _CrossType.CrossEfficacy
                            End If
                        Else
                            If _looks(k).Z < _looks(Ind).BE.LoBndZ(k) Then
                                BoundaryHits(k) = _CrossType.CrossEfficacy
                            End If
                        End If
                    End If

                    'Check two sided symmetric and one sided asymmetric
                Case TwoSidedSymmetric, OneSidedAsymmetric

                    ' This overwrites the design-level AlternativeHypo and keeps the change after
                    ' the call, so any later reader of _looks(0).AlternativeHypo sees Two_Sided
                    ' for this design. OneSidedAsymmetric keeps its stored alternative.
                    If _looks(0).GSDesign = TwoSidedSymmetric Then
                        _looks(0).AlternativeHypo = Two_Sided
                    End If
                    ' Both tails count as efficacy here: one tail uses the BE bound and the other
                    ' the BH bound.
                    If _looks(k).Z <> LO_MISSING Then
                        If _looks(0).AlternativeHypo = Two_Sided Then
                            If _looks(k).Z > _looks(Ind).BE.HiBndZ(k) Then
                                BoundaryHits(k) = _CrossType.CrossEfficacy
                            ElseIf _looks(k).Z < _looks(Ind).BH.LoBndZ(k) Then
                                BoundaryHits(k) = _CrossType.CrossEfficacy
                            End If
                        Else
                            If _looks(k).Z < _looks(Ind).BE.LoBndZ(k) Then
                                BoundaryHits(k) = _CrossType.CrossEfficacy
                            ElseIf _looks(k).Z > _looks(Ind).BH.HiBndZ(k) Then
                                BoundaryHits(k) = _CrossType.CrossEfficacy
                            End If
                        End If

                    End If

                ' Upper crossings use BE and are efficacy; lower crossings use BFE and are
                ' futility. For example, with a Two_Sided alternative, Z = -0.8 and BFE.LoBndZ(k)
                ' = -0.5, the analysis is flagged CrossFutility. The efficacy test runs first, so
                ' it wins if both bounds are exceeded.
                Case TwoSided
                    If _looks(k).Z <> LO_MISSING Then
                        If _looks(0).AlternativeHypo = Two_Sided Then
                            If _looks(k).Z > _looks(Ind).BE.HiBndZ(k) Then
                                BoundaryHits(k) = _CrossType.CrossEfficacy
                            ElseIf _looks(k).Z < _looks(Ind).BFE.LoBndZ(k) Then
                                BoundaryHits(k) = _CrossType.CrossFutility
                            End If
                        Else
                            If _looks(k).Z < _looks(Ind).BE.LoBndZ(k) Then
                                BoundaryHits(k) = _CrossType.CrossEfficacy
                            ElseIf _looks(k).Z > _looks(Ind).BFE.HiBndZ(k) Then
                                BoundaryHits(k) = _CrossType.CrossFutility
                            End If
                        End If

                    End If

                    'Check two sided asymmetric
                Case TwoSidedAsymmetric, ModifiedAsymmSymmFut
                    ' Only TwoSidedAsymmetric forces the Two_Sided alternative.
                    ' ModifiedAsymmSymmFut uses whatever alternative was stored.
                    If _looks(0).GSDesign = TwoSidedAsymmetric Then
                        _looks(0).AlternativeHypo = Two_Sided
                    End If
                    If _looks(k).Z <> LO_MISSING Then
                        If _looks(0).AlternativeHypo = Two_Sided Then

                            ' First splits on the BFH upper bound. Above it, a crossing of BE
                            ' gives efficacy, and a drop below BFE's lower bound gives futility.
                            ' Below BFE's lower bound, only a crossing of BH's lower bound gives
                            ' efficacy. In between, either BH below or BE above gives efficacy.
                            If _looks(k).Z > _looks(Ind).BFH.HiBndZ(k) Then
                                If _looks(k).Z > _looks(Ind).BE.HiBndZ(k) Then
                                    'For two sided asymmetric an upper crossing always assume efficacy for power calculations
                                    BoundaryHits(k) = _CrossType.CrossEfficacy
                                ElseIf _looks(k).Z < _looks(Ind).BFE.LoBndZ(k) Then
                                    BoundaryHits(k) = _CrossType.CrossFutility
                                End If
                            ElseIf _looks(k).Z < _looks(Ind).BFE.LoBndZ(k) Then
                                If _looks(k).Z < _looks(Ind).BH.LoBndZ(k) Then
                                    BoundaryHits(k) = _CrossType.CrossEfficacy
                                End If
                            Else
                                If _looks(k).Z < _looks(Ind).BH.LoBndZ(k) Then
                                    BoundaryHits(k) = _CrossType.CrossEfficacy
                                ElseIf _looks(k).Z > _looks(Ind).BE.HiBndZ(k) Then
                                    BoundaryHits(k) = _CrossType.CrossEfficacy
                                End If
                            End If
                        Else
                            ' Mirror image of the upper-tail branch above: BFH's lower bound
                            ' splits the cases, and BE, BFE and BH swap their Hi and Lo arrays.
                            If _looks(k).Z < _looks(Ind).BFH.LoBndZ(k) Then
                                If _looks(k).Z < _looks(Ind).BE.LoBndZ(k) Then
                                    BoundaryHits(k) = _CrossType.CrossEfficacy
                                ElseIf _looks(k).Z > _looks(Ind).BFE.HiBndZ(k) Then
                                    BoundaryHits(k) = _CrossType.CrossFutility
                                End If
                            ElseIf _looks(k).Z > _looks(Ind).BFE.HiBndZ(k) Then
                                If _looks(k).Z > _looks(Ind).BH.HiBndZ(k) Then
                                    BoundaryHits(k) = _CrossType.CrossEfficacy
                                End If
                            Else
                                If _looks(k).Z > _looks(Ind).BH.HiBndZ(k) Then
                                    BoundaryHits(k) = _CrossType.CrossEfficacy
                                ElseIf _looks(k).Z < _looks(Ind).BE.LoBndZ(k) Then
                                    BoundaryHits(k) = _CrossType.CrossEfficacy
                                End If
                            End If
                        End If
                    End If

                ' Efficacy crossings are detected only to be skipped. They still take precedence,
                ' so a Z beyond both BE and BFE records nothing rather than CrossFutility.
                Case OneSidedSymmetric
                    If _looks(k).Z <> LO_MISSING Then
                        If _looks(0).AlternativeHypo = Two_Sided Then
                            If _looks(k).Z > _looks(Ind).BE.HiBndZ(k) Then
                                'An efficacy crossing is not flagged for this design
                            ElseIf _looks(k).Z < _looks(Ind).BFE.LoBndZ(k) Then
                                BoundaryHits(k) = _CrossType.CrossFutility
                            End If
                        Else
                            If _looks(k).Z < _looks(Ind).BE.LoBndZ(k) Then
                                'An efficacy crossing is not flagged for this design
                            ElseIf _looks(k).Z > _looks(Ind).BFE.HiBndZ(k) Then
                                BoundaryHits(k) = _CrossType.CrossFutility
                            End If
                        End If
                    End If

                    'Check the modified designs
                Case ModifiedSymmetricAsymmFut, ModifiedSymmetric
                    ' Only ModifiedSymmetricAsymmFut forces the Two_Sided alternative, and the
                    ' change persists on _looks(0) after the call.
                    If _looks(0).GSDesign = ModifiedSymmetricAsymmFut Then
                        _looks(0).AlternativeHypo = Two_Sided
                    End If
                    If _looks(k).Z <> LO_MISSING Then
                        If _looks(0).AlternativeHypo = Two_Sided Then

                            ' Futility is considered only when Z is already past the BFH bound.
                            ' Beyond BE nothing is recorded, and Z on the other side of BFH is
                            ' never flagged. For example, BFH.HiBndZ(k) = 0.2, BE.HiBndZ(k) = 2.5,
                            ' BFE.LoBndZ(k) = 1.0 and Z = 0.6 give CrossFutility.
                            If _looks(k).Z > _looks(Ind).BFH.HiBndZ(k) Then
                                If _looks(k).Z > _looks(Ind).BE.HiBndZ(k) Then
                                    'An efficacy crossing is not flagged for this design
                                ElseIf _looks(k).Z < _looks(Ind).BFE.LoBndZ(k) Then
                                    BoundaryHits(k) = _CrossType.CrossFutility
                                End If
                            End If
                        Else
                            If _looks(k).Z < _looks(Ind).BFH.LoBndZ(k) Then
                                If _looks(k).Z < _looks(Ind).BE.LoBndZ(k) Then
                                    'An efficacy crossing is not flagged for this design
                                ElseIf _looks(k).Z > _looks(Ind).BFE.HiBndZ(k) Then
                                    BoundaryHits(k) = _CrossType.CrossFutility
                                End If
                            End If

                        End If
                    End If
            End Select
        Next k

    End Sub


End Class
End Namespace
