' Classifies the interim looks of a two-survival group sequential design against their stopping
' boundaries and supplies numeric helpers for boundary values and combined information.
' ClassifyLooks walks every stage, reads each stage's Z from _looks(Stage) but the boundary arrays
' from one chosen look, and records crossings in LookFlags. ComputeBoundaryValue scales a base
' value by a linear or exponential share of elapsed time. ComputeCombinedInformation merges two
' per-arm terms into one figure, and both helpers take their rate from SolveDecayRate or from a
' supplied Rho, depending on ContStage. GetDesignDescription turns a crossing category into header
' text kept in _summaryText, and -1.7E+308 serves throughout as a 'no value' marker.
Imports System.Math

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvSM

#Region "Group sequential scaffolding"

    '   Flag the looks whose Z statistic crosses a boundary
    Private Sub ClassifyLooks(ByVal LOOK As Integer)
        ' Stages are indexed from 1, so slot 0 of the chosen look's cumulative lower spending is
        ' zeroed as a starting value; no other element of that array is written here.
        _looks(LOOK).BE.LoSpentCum(0) = 0
        ' Every stage from 1 to LookCount is tested against the boundaries of look LOOK, not its
        ' own. LookFlags entries are only ever set here (1 for efficacy or harm, 2 for futility)
        ' and never cleared, so a value from an earlier call survives when nothing is crossed.
        For Stage As Integer = 1 To LookCount
            ' The design code is read from _looks(0) on every stage. Cases 2, 5 and 8 overwrite
            ' the shared _looks(0).AlternativeHypo with 2, so the changed side setting persists
            ' beyond this method.
            Select Case _looks(0).GSDesign
                Case 1
                    With _looks(LOOK)
                        Dim PhaseLabel As String
                        PhaseLabel = "E"
                        ' -1.7E+308 marks a stage whose Z has not been computed; such a stage gets
                        ' an empty PhaseLabel and keeps its flag.
                        If _looks(Stage).Z = -1.7E+308 Then
                            PhaseLabel = ""
                        Else
                            ' AlternativeHypo = 2 tests the upper bounds (HiBndZ) with Z above
                            ' them; any other value tests the lower bounds (LoBndZ) with every
                            ' comparison mirrored.
                            If (_looks(0).AlternativeHypo = 2) Then
                                If (_looks(Stage).Z > .BE.HiBndZ(Stage)) Then
                                    PhaseLabel = "Early efficacy (Z > Ze)"
                                    LookFlags(Stage) = 1
                                End If
                            Else
                                If (_looks(Stage).Z < .BE.LoBndZ(Stage)) Then
                                    PhaseLabel = "Early efficacy (Z > Ze)"
                                    LookFlags(Stage) = 1
                                End If
                            End If
                        End If
                    End With

                Case 2, 3
                    With _looks(LOOK)
                        Dim PhaseLabel As String
                        ' Design 2 forces the upper-side test, while design 3 keeps whatever side
                        ' AlternativeHypo already holds.
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2

                        PhaseLabel = "E"
                        If _looks(Stage).Z = -1.7E+308 Then
                            PhaseLabel = ""
                        Else
                            If (_looks(0).AlternativeHypo = 2) Then
                                ' Efficacy is checked before harm, so a Z past both bounds counts
                                ' as efficacy. Harm also writes flag 1, so LookFlags alone cannot
                                ' tell harm from efficacy.
                                If (_looks(Stage).Z > .BE.HiBndZ(Stage)) Then
                                    PhaseLabel = "Early efficacy (Z > Ze|)"
                                    LookFlags(Stage) = 1
                                ElseIf (_looks(Stage).Z < .BH.LoBndZ(Stage)) Then
                                    PhaseLabel = "Harm (Z < Zh|)"
                                    LookFlags(Stage) = 1
                                End If
                            Else
                                If (_looks(Stage).Z < .BE.LoBndZ(Stage)) Then
                                    PhaseLabel = "Early efficacy (Z > Ze|)"
                                    LookFlags(Stage) = 1
                                ElseIf (_looks(Stage).Z > .BH.HiBndZ(Stage)) Then
                                    PhaseLabel = "Harm (Z < Zh|)"
                                    LookFlags(Stage) = 1
                                End If
                            End If
                        End If
                    End With

                Case 4
                    With _looks(LOOK)
                        Dim PhaseLabel As String
                        PhaseLabel = "E"
                        If _looks(Stage).Z = -1.7E+308 Then
                            PhaseLabel = ""
                        Else
                            If (_looks(0).AlternativeHypo = 2) Then
                                ' Efficacy (flag 1) is tested before futility (flag 2). For
                                ' example, with BE.HiBndZ 2.5 and BFE.LoBndZ 0.3, Z = 2.8 gives 1,
                                ' Z = 0.1 gives 2, and Z = 1.0 leaves the flag as it was.
                                If (_looks(Stage).Z > .BE.HiBndZ(Stage)) Then
                                    PhaseLabel = "Early efficacy (Z > Ze|)"
                                    LookFlags(Stage) = 1
                                ElseIf (_looks(Stage).Z < .BFE.LoBndZ(Stage)) Then
                                    PhaseLabel = "Early futility (Z < Zf|)"
                                    LookFlags(Stage) = 2
                                End If
                            Else
                                If (_looks(Stage).Z < .BE.LoBndZ(Stage)) Then
                                    PhaseLabel = "Early efficacy (Z > Ze|)"
                                    LookFlags(Stage) = 1
                                ElseIf (_looks(Stage).Z > .BFE.HiBndZ(Stage)) Then
                                    PhaseLabel = "Early futility (Z < Zf|)"
                                    LookFlags(Stage) = 2
                                End If
                            End If
                        End If
                    End With

                Case 5, 6
                    With _looks(LOOK)
                        Dim PhaseLabel As String
                        ' Design 5 forces the upper-side test; design 6 keeps the current
                        ' AlternativeHypo.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2

                        PhaseLabel = "E"
                        If _looks(Stage).Z = -1.7E+308 Then
                            PhaseLabel = ""
                        Else
                            If (_looks(0).AlternativeHypo = 2) Then
                                '   The futility boundary is on the opposite side from the
                                '   efficacy boundary

                                '   Efficacy to the right of the futility boundary
                                If (_looks(Stage).Z > .BFH.HiBndZ(Stage)) Then
                                    If (_looks(Stage).Z > .BE.HiBndZ(Stage)) Then
                                        PhaseLabel = "Early efficacy (Z > Ze|)"
                                        LookFlags(Stage) = 1
                                    ElseIf (_looks(Stage).Z < .BFE.LoBndZ(Stage)) Then
                                        PhaseLabel = "Early futility (Z < Zf|)"
                                        LookFlags(Stage) = 2
                                    End If
                                ElseIf (_looks(Stage).Z < .BFE.LoBndZ(Stage)) Then
                                    '   Efficacy to the left of the futility boundary
                                    If (_looks(Stage).Z < .BH.LoBndZ(Stage)) Then
                                        PhaseLabel = "Early efficacy (Z < Ze|)"
                                        LookFlags(Stage) = 1
                                    End If
                                ElseIf (_looks(Stage).Z < .BH.LoBndZ(Stage)) Then
                                    ' Reached only when Z is neither above BFH.HiBndZ nor below
                                    ' BFE.LoBndZ, that is, between the two futility bounds; a harm
                                    ' crossing here still writes flag 1.
                                    PhaseLabel = "Harm (Z < Zh|)"
                                    LookFlags(Stage) = 1
                                ElseIf (_looks(Stage).Z > .BE.HiBndZ(Stage)) Then
                                    ' Efficacy can only be reached in this branch when BE.HiBndZ
                                    ' lies below BFH.HiBndZ, because every larger Z already took
                                    ' the first branch.
                                    PhaseLabel = "Early efficacy (Z > Ze|)"
                                    LookFlags(Stage) = 1
                                End If
                            Else
                                '   Efficacy to the left of the futility boundary
                                If (_looks(Stage).Z < .BFH.LoBndZ(Stage)) Then
                                    ' Lower-side mirror of the branch above: BFH.LoBndZ splits the
                                    ' range, and each Z comparison is reversed.
                                    If (_looks(Stage).Z < .BE.LoBndZ(Stage)) Then
                                        PhaseLabel = "Early efficacy (Z > Ze|)"
                                        LookFlags(Stage) = 1
                                    ElseIf (_looks(Stage).Z > .BFE.HiBndZ(Stage)) Then
                                        PhaseLabel = "Early futility (Z < Zf|)"
                                        LookFlags(Stage) = 2
                                    End If
                                ElseIf (_looks(Stage).Z > .BFE.HiBndZ(Stage)) Then
                                    ' A Z above both BFE.HiBndZ and BH.HiBndZ is reported as
                                    ' efficacy here, mirroring the upper-side branch that flags a
                                    ' Z below both BFE.LoBndZ and BH.LoBndZ.
                                    If (_looks(Stage).Z > .BH.HiBndZ(Stage)) Then
                                        PhaseLabel = "Early efficacy (Z < Ze|)"
                                        LookFlags(Stage) = 1
                                    End If
                                ElseIf (_looks(Stage).Z > .BH.HiBndZ(Stage)) Then
                                    PhaseLabel = "Harm (Z < Zh|)"
                                    LookFlags(Stage) = 1
                                ElseIf (_looks(Stage).Z < .BE.LoBndZ(Stage)) Then
                                    PhaseLabel = "Early efficacy (Z > Ze|)"
                                    LookFlags(Stage) = 1
                                End If
                            End If
                        End If
                    End With

                Case 7
                    With _looks(LOOK)
                        Dim PhaseLabel As String
                        PhaseLabel = "E"
                        If _looks(Stage).Z = -1.7E+308 Then
                            PhaseLabel = ""
                        Else
                            If (_looks(0).AlternativeHypo = 2) Then
                                ' A Z beyond the efficacy bound leaves the flag unchanged. Only
                                ' the futility test writes a value (2), and only after the
                                ' efficacy test has failed.
                                If (_looks(Stage).Z > .BE.HiBndZ(Stage)) Then
                                ElseIf (_looks(Stage).Z < .BFE.LoBndZ(Stage)) Then
                                    PhaseLabel = "Early futility (Z < Zf|)"
                                    LookFlags(Stage) = 2
                                End If
                            Else
                                If (_looks(Stage).Z < .BE.LoBndZ(Stage)) Then
                                ElseIf (_looks(Stage).Z > .BFE.HiBndZ(Stage)) Then
                                    PhaseLabel = "Early futility (Z < Zf|)"
                                    LookFlags(Stage) = 2
                                End If
                            End If
                        End If
                    End With

                Case 8, 9
                    With _looks(LOOK)
                        Dim PhaseLabel As String
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2

                        PhaseLabel = "E"
                        If _looks(Stage).Z = -1.7E+308 Then
                            PhaseLabel = ""
                        Else
                            If (_looks(0).AlternativeHypo = 2) Then
                                ' The nesting matches cases 5 and 6, but only the two futility
                                ' outcomes write LookFlags. Every efficacy and harm branch leaves
                                ' the flag unchanged.
                                If (_looks(Stage).Z > .BFH.HiBndZ(Stage)) Then
                                    If (_looks(Stage).Z > .BE.HiBndZ(Stage)) Then
                                    ElseIf (_looks(Stage).Z < .BFE.LoBndZ(Stage)) Then
                                        PhaseLabel = "Early futility (Z < Zf|)"
                                        LookFlags(Stage) = 2
                                    End If
                                ElseIf (_looks(Stage).Z < .BFE.LoBndZ(Stage)) Then
                                    If (_looks(Stage).Z < .BH.LoBndZ(Stage)) Then
                                    End If
                                ElseIf (_looks(Stage).Z < .BH.LoBndZ(Stage)) Then
                                ElseIf (_looks(Stage).Z > .BE.HiBndZ(Stage)) Then
                                End If
                            Else
                                If (_looks(Stage).Z < .BFH.LoBndZ(Stage)) Then
                                    If (_looks(Stage).Z < .BE.LoBndZ(Stage)) Then
                                    ElseIf (_looks(Stage).Z > .BFE.HiBndZ(Stage)) Then
                                        PhaseLabel = "Early futility (Z < Zf|)"
                                        LookFlags(Stage) = 2
                                    End If
                                ElseIf (_looks(Stage).Z > .BFE.HiBndZ(Stage)) Then
                                    If (_looks(Stage).Z > .BH.HiBndZ(Stage)) Then
                                    End If
                                ElseIf (_looks(Stage).Z > .BH.HiBndZ(Stage)) Then
                                ElseIf (_looks(Stage).Z < .BE.LoBndZ(Stage)) Then
                                End If
                            End If
                        End If
                    End With

            End Select
        Next Stage

    End Sub

    '
    '/*
    'Return: the probability to cross the boundary
    '*/
    Private Function ComputeBoundaryValue(ByVal Base As Double, ByRef TF As Double, ByRef TL As Double, ByRef R As Double, ByRef ContStage As Integer, ByRef elam As Double, ByRef Rho As Double) As Double
        ' Elapsed time is TF scaled by R; once it reaches TL, the full Base is returned.
        Dim t As Double = TF * R
        Dim t1, t2 As Double
        Dim R1 As Double

        ' ContStage 0 derives the rate from TL and elam through SolveDecayRate, and any other
        ' value takes Rho as given. None of the ByRef arguments is assigned, so callers see no
        ' change.
        If (ContStage = 0) Then
            R1 = Reporting.PlotFrameLayout.SolveDecayRate(TL, elam)
        Else
            R1 = Rho
        End If

        If (t >= TL) Then
            ComputeBoundaryValue = Base
        ElseIf (R1 = 0) Then
            ComputeBoundaryValue = 1 / TL * t * Base
        Else
            ' Otherwise Base is scaled by (1 − e^(−R1·t)) / (1 − e^(−R1·TL)). For example, R1 = ln
            ' 2, t = 2 and TL = 4 give 0.75 / 0.9375 = 0.8, so Base 0.025 becomes 0.02.
            t1 = 1 - Exp(-R1 * t)
            ' When t is exactly 0, the denominator is replaced by the -1.7E+308 marker, and the
            ' function returns that marker rather than 0.
            If (t <> 0) Then
                t2 = 1 - Exp(-R1 * TL)
            Else
                t2 = -1.7E+308
            End If
            If (t2 <> -1.7E+308) Then
                ComputeBoundaryValue = t1 / t2 * Base
            Else
                ComputeBoundaryValue = -1.7E+308
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds one term per arm from Lambda, Eta and a rate PE2, then combines the terms as 1 /
    ''' (P1/RandRatio1 + P2/RandRatio2). For example, P1 = P2 = 0.5 with both ratios 0.5 gives 1/(1
    ''' + 1) = 0.5.
    ''' </summary>
    Private Function ComputeCombinedInformation(ByVal Lambda1 As Double, ByVal Lambda2 As Double, ByVal RandRatio1 As Double, ByVal RandRatio2 _
          As Double, ByRef Eta1 As Double, ByRef Eta2 As Double, ByRef TF As Double, ByRef TL As Double, ByRef ContStage As Integer, _
          ByRef elam As Double, ByRef Rho As Double) As Double
        ' Time is capped at TL. Unlike ComputeBoundaryValue, the rate lookup below uses this
        ' capped time rather than TL.
        Dim tt As Double = TF
        If (tt > TL) Then
            tt = TL
        End If
        Dim P1 As Double = 0
        Dim P2 As Double = 0
        Dim PE1, PE2 As Double
        Dim tx, tr1, tr2, tr3, tr4 As Double

        If (ContStage = 0) Then
            PE2 = Reporting.PlotFrameLayout.SolveDecayRate(tt, elam)
        Else
            PE2 = Rho
        End If
        If (PE2 <> 0) Then
            ' For a nonzero rate, each arm's term is tx·tr1/(tr2·tr3·tr4) with tx =
            ' Lambda·PE2·e^(−(Lambda+Eta)·TL). It is then folded into Lambda² /
            ' (Lambda/(Lambda+Eta) + term).
            tx = Lambda1 * PE2 * Exp(-(Lambda1 + Eta1) * TL)
            tr1 = 1 - Exp((Lambda1 + Eta1 - PE2) * tt)
            tr2 = 1 - Exp(-PE2 * tt)
            tr3 = Lambda1 + Eta1
            tr4 = Lambda1 + Eta1 - PE2
            ' If any divisor is zero (tt = 0, Lambda + Eta = 0, or Lambda + Eta equal to the
            ' rate), the arm's term stays 0, which later forces the marker result.
            If (tr2 <> 0 And tr3 <> 0 And tr4 <> 0) Then
                P1 = tx * tr1 / (tr2 * tr3 * tr4)
                P1 = Lambda1 * Lambda1 / (Lambda1 / tr3 + P1)
            End If

            tx = Lambda2 * PE2 * Exp(-(Lambda2 + Eta2) * TL)
            tr1 = 1 - Exp((Lambda2 + Eta2 - PE2) * tt)
            tr2 = 1 - Exp(-PE2 * tt)
            tr3 = Lambda2 + Eta2
            tr4 = Lambda2 + Eta2 - PE2
            If (tr2 <> 0 And tr3 <> 0 And tr4 <> 0) Then
                P2 = tx * tr1 / (tr2 * tr3 * tr4)
                P2 = Lambda2 * Lambda2 / (Lambda2 / tr3 + P2)
            End If
        Else
            ' With a zero rate, the same expression takes its limit form: 1 − e^(−PE2·tt) becomes
            ' tt, and the rate drops out of tx and tr4.
            tx = Lambda1 * Exp(-(Lambda1 + Eta1) * TL)
            tr1 = 1 - Exp((Lambda1 + Eta1) * tt)
            tr2 = tt
            tr3 = Lambda1 + Eta1
            tr4 = Lambda1 + Eta1
            If (tr2 <> 0 And tr3 <> 0 And tr4 <> 0) Then
                P1 = tx * tr1 / (tr2 * tr3 * tr4)
                P1 = Lambda1 * Lambda1 / (Lambda1 / tr3 + P1)
            End If

            tx = Lambda2 * Exp(-(Lambda2 + Eta2) * TL)
            tr1 = 1 - Exp((Lambda2 + Eta2) * tt)
            tr2 = tt
            tr3 = Lambda2 + Eta2
            tr4 = Lambda2 + Eta2
            If (tr2 <> 0 And tr3 <> 0 And tr4 <> 0) Then
                P2 = tx * tr1 / (tr2 * tr3 * tr4)
                P2 = Lambda2 * Lambda2 / (Lambda2 / tr3 + P2)
            End If
        End If
        PE1 = P1 / RandRatio1 + P2 / RandRatio2
        ' Both arm terms must be positive; otherwise, including when a divisor check left one at
        ' 0, the -1.7E+308 marker is returned.
        If (P1 > 0 And P2 > 0) Then
            ComputeCombinedInformation = 1 / PE1
        Else
            ComputeCombinedInformation = -1.7E+308
        End If

    End Function

    '   Generate the text for header
    Private Function GetDesignDescription(ByVal GrpType As Integer, ByVal LooksDone As Double, ByVal BndsReq As Double) As String
        ' The text is stored in _summaryText as well as returned. A GrpType outside 0 to 11 leaves
        ' the field unchanged and returns its earlier text.
        Select Case GrpType
            Case 0
                _summaryText = "No Crossing"
            Case 1
                _summaryText = "Crossing Efficacy"
            Case 2
                _summaryText = "Crossing Futility"
            Case 3
                ' Categories 3 to 10 are read from the resource table by numeric id; only 0 to 2
                ' and the start of 11 are fixed English text.
                _summaryText = Reporting.ResourceStrings.ReadString(1133222)
            Case 4
                _summaryText = Reporting.ResourceStrings.ReadString(1133255)
            Case 5
                _summaryText = Reporting.ResourceStrings.ReadString(1133284)
            Case 6
                _summaryText = Reporting.ResourceStrings.ReadString(1133331)
            Case 7
                _summaryText = Reporting.ResourceStrings.ReadString(1133404)
            Case 8
                _summaryText = Reporting.ResourceStrings.ReadString(1133485)
            Case 9
                _summaryText = Reporting.ResourceStrings.ReadString(1133558)
            Case 10
                _summaryText = Reporting.ResourceStrings.ReadString(1139844)
            Case 11
                ' LooksDone and BndsReq are Doubles converted to text by the concatenation. Values
                ' 3 and 2 give "Crossing 3 Looks, Bounds = 2", followed by the resource suffix.
                _summaryText = "Crossing " & LooksDone & " Looks, Bounds = " & BndsReq & Reporting.ResourceStrings.ReadString(37224)

        End Select
        Return _summaryText
    End Function

    ''' <summary>
    ''' The values match the codes ClassifyLooks writes into LookFlags: 1 for an efficacy (or harm)
    ''' crossing and 2 for futility, with 0 meaning no crossing.
    ''' </summary>
    Public Enum _CrossType As Integer
        NoCross = 0
        CrossEfficacy = 1
        CrossFutility = 2
    End Enum

#End Region

End Class

End Namespace
