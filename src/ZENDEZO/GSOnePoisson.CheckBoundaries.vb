' Marks, for each interim look, whether its observed Z statistic has crossed a group-sequential
' stopping boundary, and stores the result in BoundaryFlags. The design and the side of the
' alternative hypothesis are read from Looks(0). The boundary arrays (BE, BH, BFE, BFH) are all
' taken from Looks(ID), while the Z value comes from Looks(k) for each look k. Each design case
' compares Z against its own mix of efficacy and futility bounds. It uses the sidedness to choose
' between the HiBndZ arrays, tested with greater-than, and the LoBndZ arrays, tested with
' less-than.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoisson

    ''' <summary>
    ''' Outcome codes stored per look in BoundaryFlags; NoCross is the zero value, so it is the
    ''' default for an Integer-backed array slot that was never written.
    ''' </summary>
    Public Enum _CrossType
        NoCross = 0
        CrossEfficacy = 1
        CrossFutility = 2
    End Enum

    ''' <summary>
    ''' Scans looks 1 to Limit against the boundaries held in Looks(ID). It writes BoundaryFlags(k)
    ''' only when a crossing branch is taken, so a look that crosses nothing keeps whatever flag it
    ''' already had. Some design cases also overwrite Looks(0).AlternativeHypo, and that change
    ''' persists after the call.
    ''' </summary>
    Private Sub CheckBoundaries(ByVal ID As Integer)

        Dim k As Integer
        Dim comment_General As String
        Dim comment_Efficacy As String
        Dim comment_EarlyFutility As String

        ' Zeroes the index-0 cumulative spent entry of the efficacy set for Looks(ID); the loop
        ' below starts at 1, so index 0 is never compared with a Z value.
        Looks(ID).BE.LoSpentCum(0) = 0

        For k = 1 To Limit

            ' The design is re-read on every pass, so an AlternativeHypo forced inside a case also
            ' applies to all later looks.
            Select Case Looks(0).GSDesign

                Case e_Designs.OBrienFleming

                    With Looks(ID)
                        comment_General = "No Cross Type"
                        ' -1.7E+308 acts as a sentinel for a look with no Z value, and such a look
                        ' is skipped without touching its flag.
                        If Looks(k).Z = -1.7E+308 Then
                            comment_General = ""
                        Else
                            ' For a right-sided test, efficacy means Z above HiBndZ. Example: with
                            ' BE.HiBndZ(k) = 2.5 and Z = 2.8, the look is flagged CrossEfficacy.
                            ' Otherwise, efficacy means Z below LoBndZ, so with BE.LoBndZ(k) =
                            ' -2.5 and Z = -2.8 the look is flagged.
                            If Looks(0).AlternativeHypo = e_AlternativeHypo.Right Then
                                If Looks(k).Z > .BE.HiBndZ(k) Then
                                    comment_General = "Crossed Efficacy Bound"
                                    BoundaryFlags(k) = _CrossType.CrossEfficacy
                                End If
                            Else
                                If Looks(k).Z < .BE.LoBndZ(k) Then
                                    comment_General = "Crossed Efficacy Bound"
                                    BoundaryFlags(k) = _CrossType.CrossEfficacy
                                End If
                            End If
                        End If
                    End With

                Case e_Designs.Haybittle, e_Designs.BHA

                    With Looks(ID)

                        ' Haybittle is always treated as right-sided; the assignment mutates the
                        ' shared Looks(0) setting rather than a local copy of it.
                        If (Looks(0).GSDesign = e_Designs.Haybittle) Then
                            Looks(0).AlternativeHypo = e_AlternativeHypo.Right
                        End If

                        comment_General = "No Cross Type"
                        If Looks(k).Z = -1.7E+308 Then
                            comment_General = ""
                        Else
                            ' The ElseIf order means the lower BH bound is tested only when the
                            ' efficacy bound was not exceeded, so one look is never labelled
                            ' twice.
                            If Looks(0).AlternativeHypo = e_AlternativeHypo.Right Then
                                If Looks(k).Z > .BE.HiBndZ(k) Then
                                    comment_General = "Crossed Efficacy Bound"
                                    BoundaryFlags(k) = _CrossType.CrossEfficacy
                                ElseIf Looks(k).Z < .BH.LoBndZ(k) Then
                                    comment_General = "Crossed Futility Bound"
                                    BoundaryFlags(k) = _CrossType.CrossEfficacy
                                End If

                            Else
                                If Looks(k).Z < .BE.LoBndZ(k) Then
                                    comment_General = "Crossed Efficacy Bound"
                                    BoundaryFlags(k) = _CrossType.CrossEfficacy
                                ElseIf Looks(k).Z > .BH.HiBndZ(k) Then
                                    comment_General = "Crossed Futility Bound"
                                    BoundaryFlags(k) = _CrossType.CrossEfficacy
                                End If
                            End If
                        End If
                    End With

                Case e_Designs.OBF_Pocock

                    With Looks(ID)
                        comment_General = "No Cross Type"
                        If Looks(k).Z = -1.7E+308 Then
                            comment_General = ""
                        Else
                            ' The efficacy bound is tested before the early-futility bound.
                            ' Example with right side, BE.HiBndZ(k) = 2.5 and BFE.LoBndZ(k) = 0.2:
                            ' Z = 0.1 fails the first test and passes the second, giving
                            ' CrossFutility.
                            If Looks(0).AlternativeHypo = e_AlternativeHypo.Right Then

                                If Looks(k).Z > .BE.HiBndZ(k) Then
                                    comment_General = "Crossed Efficacy Bound"
                                    BoundaryFlags(k) = _CrossType.CrossEfficacy
                                ElseIf Looks(k).Z < .BFE.LoBndZ(k) Then
                                    comment_General = "Crossed Early Futility Bound"
                                    BoundaryFlags(k) = _CrossType.CrossFutility
                                End If
                            Else

                                If Looks(k).Z < .BE.LoBndZ(k) Then
                                    comment_General = "Crossed Efficacy Bound"
                                    BoundaryFlags(k) = _CrossType.CrossEfficacy
                                ElseIf Looks(k).Z > .BFE.HiBndZ(k) Then
                                    comment_General = "Crossed Early Futility Bound"
                                    BoundaryFlags(k) = _CrossType.CrossFutility
                                End If
                            End If
                        End If
                    End With

                Case e_Designs.BHA_OBF_Bayes, e_Designs.Futility_Only_Late_Binding

                    With Looks(ID)
                        ' Only BHA_OBF_Bayes is forced to the right side;
                        ' Futility_Only_Late_Binding keeps whatever side Looks(0) already holds.
                        If (Looks(0).GSDesign = e_Designs.BHA_OBF_Bayes) Then
                            Looks(0).AlternativeHypo = e_AlternativeHypo.Right
                        End If

                        comment_General = "No Cross Type"
                        If Looks(k).Z = -1.7E+308 Then
                            comment_General = ""
                        Else
                            If Looks(0).AlternativeHypo = e_AlternativeHypo.Right Then

                                ' A Z above the BFH upper bound is then split between efficacy
                                ' (above BE) and early futility (below BFE). Z at or below BFH
                                ' falls through to the later branches.
                                If Looks(k).Z > .BFH.HiBndZ(k) Then

                                    If Looks(k).Z > .BE.HiBndZ(k) Then
                                        comment_General = "Crossed Efficacy Bound"
                                        BoundaryFlags(k) = _CrossType.CrossEfficacy
                                    ElseIf Looks(k).Z < .BFE.LoBndZ(k) Then
                                        comment_General = "Crossed Early Futility Bound"
                                        BoundaryFlags(k) = _CrossType.CrossFutility
                                    End If

                                ElseIf Looks(k).Z < .BFE.LoBndZ(k) Then
                                    If Looks(k).Z < .BH.LoBndZ(k) Then
                                        comment_General = " Crossed Futility Bound for Late Futility"
                                        BoundaryFlags(k) = _CrossType.CrossEfficacy
                                    End If
                                ElseIf Looks(k).Z < .BH.LoBndZ(k) Then
                                    comment_General = "Crossed Futility Bound"
                                    BoundaryFlags(k) = _CrossType.CrossEfficacy
                                ElseIf Looks(k).Z > .BE.HiBndZ(k) Then
                                    comment_General = "Crossed Efficacy Bound"
                                    BoundaryFlags(k) = _CrossType.CrossEfficacy
                                End If
                            Else

                                ' Mirror image of the right-sided chain: each greater-than becomes
                                ' less-than on the LoBndZ arrays and each less-than becomes
                                ' greater-than on the HiBndZ arrays, with the branches in the same
                                ' order.
                                If Looks(k).Z < .BFH.LoBndZ(k) Then
                                    If Looks(k).Z < .BE.LoBndZ(k) Then
                                        comment_General = "Crossed Efficacy Bound"
                                        BoundaryFlags(k) = _CrossType.CrossEfficacy
                                    ElseIf Looks(k).Z > .BFE.HiBndZ(k) Then
                                        comment_General = "Crossed Early Futility Bound"
                                        BoundaryFlags(k) = _CrossType.CrossFutility
                                    End If
                                ElseIf Looks(k).Z > .BFE.HiBndZ(k) Then
                                    If Looks(k).Z > .BH.HiBndZ(k) Then
                                        comment_General = " Crossed Futility Bound for Late Futility"
                                        BoundaryFlags(k) = _CrossType.CrossEfficacy
                                    End If
                                ElseIf Looks(k).Z > .BH.HiBndZ(k) Then
                                    comment_General = "Crossed Futility Bound"
                                    BoundaryFlags(k) = _CrossType.CrossEfficacy
                                ElseIf Looks(k).Z < .BE.LoBndZ(k) Then
                                    comment_General = "Crossed Efficacy Bound"
                                    BoundaryFlags(k) = _CrossType.CrossEfficacy
                                End If
                            End If
                        End If

                    End With

                Case e_Designs.Futility_Only_Early_Binding

                    With Looks(ID)

                        ' This design writes only comment_Efficacy and sets no CrossEfficacy flag;
                        ' the only flag it can set is CrossFutility.
                        comment_Efficacy = "No Cross Type"
                        If Looks(k).Z = -1.7E+308 Then
                            comment_Efficacy = ""
                        Else
                            If Looks(0).AlternativeHypo = e_AlternativeHypo.Right Then
                                ' Z beyond the efficacy bound takes this empty branch, which keeps
                                ' it from reaching the early-futility test below and leaves its
                                ' flag unchanged.
                                If Looks(k).Z > .BE.HiBndZ(k) Then
                                    ' No comment_Efficacy

                                ElseIf Looks(k).Z < .BFE.LoBndZ(k) Then
                                    comment_Efficacy = "Crossed Early Futility Bound"
                                    BoundaryFlags(k) = _CrossType.CrossFutility
                                End If
                            Else
                                If Looks(k).Z < .BE.LoBndZ(k) Then
                                    'No comment_Efficacy

                                ElseIf Looks(k).Z > .BFE.HiBndZ(k) Then
                                    comment_Efficacy = "Crossed Early Futility Bound"
                                    BoundaryFlags(k) = _CrossType.CrossFutility
                                End If
                            End If
                        End If

                    End With

                Case e_Designs.Efficacy_Only_Early_Binding, e_Designs.Efficacy_Only_Late_Binding

                    With Looks(ID)
                        ' Efficacy_Only_Early_Binding is forced to the right side, and
                        ' Efficacy_Only_Late_Binding keeps the stored side.
                        If (Looks(0).GSDesign = e_Designs.Efficacy_Only_Early_Binding) Then
                            Looks(0).AlternativeHypo = e_AlternativeHypo.Right
                        End If

                        comment_EarlyFutility = "No Cross Type"
                        If Looks(k).Z = -1.7E+308 Then
                            comment_EarlyFutility = ""
                        Else
                            If Looks(0).AlternativeHypo = e_AlternativeHypo.Right Then

                                ' Same branch layout as the Bayes case, but only the
                                ' early-futility branches write a flag (CrossFutility). Every
                                ' other branch is empty and leaves BoundaryFlags(k) as it was.
                                If Looks(k).Z > .BFH.HiBndZ(k) Then

                                    If Looks(k).Z > .BE.HiBndZ(k) Then

                                    ElseIf Looks(k).Z < .BFE.LoBndZ(k) Then
                                        comment_EarlyFutility = "Crossed Early Futility Bound"
                                        BoundaryFlags(k) = _CrossType.CrossFutility
                                    End If

                                ElseIf Looks(k).Z < .BFE.LoBndZ(k) Then
                                    If Looks(k).Z < .BH.LoBndZ(k) Then
                                    End If
                                ElseIf Looks(k).Z < .BH.LoBndZ(k) Then

                                ElseIf Looks(k).Z > .BE.HiBndZ(k) Then

                                End If
                            Else

                                ' Left-sided mirror, again with CrossFutility as the only flag
                                ' written, and only when Z is below BFH.LoBndZ, not below
                                ' BE.LoBndZ, and above BFE.HiBndZ.
                                If Looks(k).Z < .BFH.LoBndZ(k) Then
                                    If Looks(k).Z < .BE.LoBndZ(k) Then

                                    ElseIf Looks(k).Z > .BFE.HiBndZ(k) Then
                                        comment_EarlyFutility = "Crossed Early Futility Bound"
                                        BoundaryFlags(k) = _CrossType.CrossFutility
                                    End If
                                ElseIf Looks(k).Z > .BFE.HiBndZ(k) Then
                                    If Looks(k).Z > .BH.HiBndZ(k) Then
                                    End If
                                ElseIf Looks(k).Z > .BH.HiBndZ(k) Then

                                ElseIf Looks(k).Z < .BE.LoBndZ(k) Then

                                End If
                            End If
                        End If

                    End With

                ' Designs not listed above leave every flag unchanged for all looks.
                Case Else

            End Select


        Next k

    End Sub

End Class
End Namespace
