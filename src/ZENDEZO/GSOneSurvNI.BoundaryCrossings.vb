Option Strict Off
Option Explicit On

Imports Extreme.Numerics

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvNI
    'Create an enumerated type for the type of crossing

    Public Enum _CrossType
        NoCross = 0
        CrossEfficacy = 1
        CrossFutility = 2
    End Enum

    ''' <summary>
    ''' For each stage i, reads the design from Looks(0), the Z value from Looks(i) and the
    ''' boundaries from Looks(look), then records the result in ZTypes(i): 1 for efficacy, 2 for
    ''' futility, matching _CrossType.
    ''' </summary>
    Private Sub MarkBoundaryCrossings(look As Integer)

        'Determine whether the study will stop at each interim analysis
        'Check for crossing the efficacy and futility boundaries
        'This code implements Tables 2.3 and 2.4 of Jennison and Turnbull (2000)

        Dim i As Integer
        Dim msg As String

        ' Cumulative spending at stage 0 is set to zero before any stage is checked.
        Looks(look).BE.LoSpentCum(0) = 0

        ' ZTypes(i) is only written when a crossing is found, so a stage with no crossing keeps
        ' whatever value it already held.
        For i = 1 To MaxStage
            With Looks(0)
                ' When AlternativeHypo is 2, efficacy is a Z above the upper boundary; otherwise
                ' it is a Z below the lower boundary. All comparisons are strict, so a Z equal to
                ' a boundary is not a crossing.
                Select Case .GSDesign
                    'Symmetric two-sided:  Design 1 only:
                    Case 1
                        With Looks(look)
                            msg = Reporting.StringTable.ReadString(1119611)

                            ' -1.7E+308 marks a stage whose Z was never filled in because the
                            ' trial had already stopped, so no crossing is recorded for it.
                            If Looks(i).Z = -1.7E+308 Then
                                msg = "" 'The trial has already stopped. No boundaries were calculated here
                            ElseIf Looks(0).AlternativeHypo = 2 Then
                                If Looks(i).Z > .BE.HiBndZ(i) Then
                                    msg = Reporting.StringTable.ReadString(1119628)
                                    ZTypes(i) = 1
                                End If
                            Else
                                If Looks(i).Z < .BE.LoBndZ(i) Then
                                    msg = Reporting.StringTable.ReadString(1119628)
                                    ZTypes(i) = 1
                                End If
                            End If 'Efficacy boundary was crossed
                        End With
                        '2.3.4 one-sided and 2.3.6    Haybittle and Peto
                    Case 2, 3
                        With Looks(look)
                            ' Design 2 forces AlternativeHypo to 2 on Looks(0). The change
                            ' persists for later stages and for any caller that reads Looks(0)
                            ' afterwards.
                            If Looks(0).GSDesign = 2 Then
                                Looks(0).AlternativeHypo = 2
                            End If
                            msg = Reporting.StringTable.ReadString(1119611)

                            If Looks(i).Z = -1.7E+308 Then
                                msg = "" 'The trial has already stopped. No boundaries calculated here
                            ElseIf Looks(0).AlternativeHypo = 2 Then
                                If Looks(i).Z > .BE.HiBndZ(i) Then
                                    msg = Reporting.StringTable.ReadString(1119679)
                                    ZTypes(i) = 1
                                ElseIf Looks(i).Z < .BH.LoBndZ(i) Then
                                    msg = Reporting.StringTable.ReadString(1119716)
                                    ZTypes(i) = 1
                                End If 'Efficacy boundary was crossed
                            Else
                                If Looks(i).Z < .BE.LoBndZ(i) Then
                                    msg = Reporting.StringTable.ReadString(1119679)
                                    ZTypes(i) = 1
                                ElseIf Looks(i).Z > .BH.HiBndZ(i) Then
                                    msg = Reporting.StringTable.ReadString(1119716)
                                    ZTypes(i) = 1
                                End If 'Efficacy boundary was crossed
                            End If
                        End With
                        'Symmetric Two-sided binding futility boundary   Design 4
                    Case 4
                        With Looks(look)
                            msg = Reporting.StringTable.ReadString(1119611)

                            If Looks(i).Z = -1.7E+308 Then
                                msg = "" 'The trial has already stopped. The Boundaries were not calculated at this analysis
                            ElseIf Looks(0).AlternativeHypo = 2 Then
                                ' Efficacy is tested before futility in an ElseIf chain, so if
                                ' both boundaries are crossed the stage is recorded as efficacy.
                                If Looks(i).Z > .BE.HiBndZ(i) Then
                                    msg = Reporting.StringTable.ReadString(1119753)
                                    ZTypes(i) = 1
                                ElseIf Looks(i).Z < .BFE.LoBndZ(i) Then
                                    msg = Reporting.StringTable.ReadString(1119786)
                                    ZTypes(i) = 2
                                End If
                            Else
                                If Looks(i).Z < .BE.LoBndZ(i) Then
                                    msg = Reporting.StringTable.ReadString(1119753)
                                    ZTypes(i) = 1
                                ElseIf Looks(i).Z > .BFE.HiBndZ(i) Then
                                    msg = Reporting.StringTable.ReadString(1119786)
                                    ZTypes(i) = 2
                                End If
                            End If 'Efficacy or futility boundary crossing
                        End With
                        '2.3.5  Two-sided    2.3.7  Haybittle and Peto
                    Case 5, 6
                        With Looks(look)
                            If Looks(0).GSDesign = 5 Then
                                Looks(0).AlternativeHypo = 2 'Required for Two-sided asymmetric table 2.4
                            End If
                            msg = Reporting.StringTable.ReadString(1119611)

                            If Looks(i).Z = -1.7E+308 Then
                                msg = "" 'The trial has already stopped. No boundaries calculated here
                            ElseIf Looks(0).AlternativeHypo = 2 Then
                                'Participant mean or Standardized difference
                                If Looks(i).Z > .BFH.HiBndZ(i) Then
                                    'Must Cross efficacy boundary or reach a significant conclusion.
                                    If Looks(i).Z > .BE.HiBndZ(i) Then
                                        msg = Reporting.StringTable.ReadString(1119819)
                                        ZTypes(i) = 1
                                    ElseIf Looks(i).Z < .BFE.LoBndZ(i) Then
                                        msg = Reporting.StringTable.ReadString(1119866)
                                        ZTypes(i) = 2
                                    End If
                                ElseIf Looks(i).Z < .BFE.LoBndZ(i) Then
                                    'Not significant because didn't cross lower efficacy boundary
                                    If Looks(i).Z < .BH.LoBndZ(i) Then
                                        msg = Reporting.StringTable.ReadString(1119950)
                                        ZTypes(i) = 1
                                    End If
                                Else
                                    If Looks(i).Z < .BH.LoBndZ(i) Then
                                        msg = Reporting.StringTable.ReadString(1119716)
                                        ZTypes(i) = 1
                                    ElseIf Looks(i).Z > .BE.HiBndZ(i) Then
                                        msg = Reporting.StringTable.ReadString(1119679)
                                        ZTypes(i) = 1
                                    End If
                                End If
                            Else
                                If Looks(i).Z < .BFH.LoBndZ(i) Then
                                    'Must Cross efficacy boundary
                                    If Looks(i).Z < .BE.LoBndZ(i) Then
                                        msg = Reporting.StringTable.ReadString(1119819)
                                        ZTypes(i) = 1
                                    ElseIf Looks(i).Z > .BFE.HiBndZ(i) Then
                                        msg = Reporting.StringTable.ReadString(1119866)
                                        ZTypes(i) = 2
                                    End If
                                ElseIf Looks(i).Z > .BFE.HiBndZ(i) Then
                                    'Not significant because didn't cross lower efficacy boundary
                                    If Looks(i).Z > .BH.HiBndZ(i) Then
                                        msg = Reporting.StringTable.ReadString(1119950)
                                        ZTypes(i) = 1
                                    End If
                                Else
                                    If Looks(i).Z > .BH.HiBndZ(i) Then
                                        msg = Reporting.StringTable.ReadString(1119716)
                                        ZTypes(i) = 1
                                    ElseIf Looks(i).Z < .BE.LoBndZ(i) Then
                                        msg = Reporting.StringTable.ReadString(1119679)
                                        ZTypes(i) = 1
                                    End If
                                End If 'Efficacy boundary was crossed
                            End If
                        End With
                        'part cons one sided     Design 7 only
                    Case 7
                        With Looks(look)
                            msg = Reporting.StringTable.ReadString(1119611)

                            If Looks(i).Z = -1.7E+308 Then
                                msg = "" 'The trial has already stopped. No boundaries calculated here
                            ElseIf Looks(0).AlternativeHypo = 2 Then
                                'The participant means or the difference boundaries
                                If Looks(i).Z <= .BE.HiBndZ(i) Then
                                    If Looks(i).Z < .BFE.LoBndZ(i) Then
                                        msg = Reporting.StringTable.ReadString(1119786)
                                        ZTypes(i) = 2
                                    End If 'Futility boundary crossed
                                End If
                            Else
                                If Looks(i).Z >= .BE.LoBndZ(i) Then
                                    If Looks(i).Z > .BFE.HiBndZ(i) Then
                                        msg = Reporting.StringTable.ReadString(1119786)
                                        ZTypes(i) = 2
                                    End If 'Futility boundary crossed
                                End If
                            End If
                        End With
                        '2.3.8.2 Type 1 sp/pocock and ObF 2.3.8.5  Type 2 sp/pocock and ObF
                    Case 8, 9
                        With Looks(look)
                            If Looks(0).GSDesign = 8 Then
                                Looks(0).AlternativeHypo = 2
                            End If
                            msg = Reporting.StringTable.ReadString(1119611)

                            If Looks(i).Z = -1.7E+308 Then
                                msg = "" 'The trial has already stopped. No boundaries calculated here
                            ElseIf Looks(0).AlternativeHypo = 2 Then
                                'Participant mean or Standardized difference
                                If Looks(i).Z > .BFH.HiBndZ(i) Then
                                    'Must Cross efficacy boundary or reach a significant conclusion.
                                    If Looks(i).Z <= .BE.HiBndZ(i) Then
                                        If Looks(i).Z < .BFE.LoBndZ(i) Then
                                            msg = Reporting.StringTable.ReadString(1119866)
                                            ZTypes(i) = 2
                                        End If
                                    End If
                                End If
                            Else
                                If Looks(i).Z < .BFH.LoBndZ(i) Then
                                    'Must Cross efficacy boundary
                                    If Looks(i).Z >= .BE.LoBndZ(i) Then
                                        If Looks(i).Z > .BFE.HiBndZ(i) Then
                                            msg = Reporting.StringTable.ReadString(1119866)
                                            ZTypes(i) = 2
                                        End If 'Futility boundary crossed
                                    End If
                                End If
                            End If
                        End With
                End Select
            End With
        Next i
    End Sub

#Region "2.3.2 Survival with Exponential Time and 2.3.3 Survival: Exponential (Proportional Hazard)"

    ''' <summary>
    ''' Scales nVar by the information fraction reached at elapsed time t = nCurrent * accRate. None
    ''' of the ByRef arguments are changed here.
    ''' </summary>
    Private Function ComputeCumulativeAlpha(nVar As Double, ByRef nCurrent As Double, ByRef nMax As Double, ByRef accRate As Double, ByRef saveType2 As Integer, ByRef gsAlpha As Double, ByRef td As Double) As Double

        '  nVar       Calling: Number of variables
        '  nCurrent   Calling: Current Sample Size
        '  nMax       Calling: Maximum Number of variables
        '  accRate    Calling: The accrual rate
        '  saveType2  Calling: Indicates which X, TM, or DF distribution to use for the look boundaries.
        '                      Called:  Modified for getting the proper Td
        '  gsAlpha    Called:  The tail probability used when looking up TMValue and DFValue
        '  td         Called:  The time to drop out

        'Calculate the information fraction at this analysis using equation 3.34
        Dim t As Double
        Dim TMValue As Double

        t = nCurrent * accRate

        ' When saveType2 is 0 the rate is solved from nMax and gsAlpha; otherwise the caller's td
        ' is used as the rate.
        If saveType2 = 0 Then
            TMValue = Reporting.PlotFrameLayout.SolveDecayRate(nMax, gsAlpha)
        Else
            TMValue = td
        End If

        'If the number of entered variables is equal to the  sample size, then
        'the information Fraction is 1.0
        If t >= nMax Then
            ComputeCumulativeAlpha = nVar
        ElseIf TMValue = 0 Then
            ' Linear accrual. For example, nMax = 100, t = 50 and nVar = 0.05 give 0.025.
            ComputeCumulativeAlpha = (1 / nMax) * t * nVar
        Else
            Dim Num, Den As Double
            ' Exponential fraction (1 - e^(-TM*t)) / (1 - e^(-TM*nMax)). For example, TM = 0.02, t
            ' = 50 and nMax = 100 give 0.632 / 0.865 = 0.731 of nVar.
            Num = 1 - Math.Exp(-TMValue * t)

            If t <> 0 Then
                Den = 1 - Math.Exp(-TMValue * nMax)
            Else
                Den = -1.7E+308
            End If

            If Den <> -1.7E+308 Then
                ComputeCumulativeAlpha = (Num / Den) * nVar
            Else
                ComputeCumulativeAlpha = -1.7E+308
            End If
        End If

    End Function

    ''' <summary>
    ''' design is zero-based: design n corresponds to GSDesign n + 1, as the case comments show.
    ''' </summary>
    Private Function BuildDesignLabel(design As Integer, hr As Double, tmValue As Double) As String

        'design = Design
        'hr = hr
        'tmValue = THR

        Select Case design
            Case 0 'GSDesign = 1           Two-sided Symmetric critical region Table 2.1
                _summaryText = Reporting.StringTable.ReadString(938444)
            Case 1 'GSDesign = 2           Part Cons Sided Table 2.2 Design With Binding Futility Region
                _summaryText = Reporting.StringTable.ReadString(1017703)
            Case 2 'GSDesign = 3
                _summaryText = Reporting.StringTable.ReadString(1133183)
            Case 3 'GSDesign = 4           2.Symmetric two-sided prob at each interim analysis binding boundaries  2nd set of boundaries Pocock
                _summaryText = Reporting.StringTable.ReadString(1133222)
            Case 4 'GSDesign = 5           1.From OBF Group sequential Asym - Two-sided Both boundaries binding Table 2.3
                _summaryText = Reporting.StringTable.ReadString(1133255)
            Case 5 'GSDesign = 6           2.Asym-two-sided-Pocock.  The two pocock design is done in GSNormNI.zBoundsOnly
                _summaryText = Reporting.StringTable.ReadString(1133284)
            Case 6 'GSDesign = 7           2.Asynmetric two-sided OBF
                _summaryText = Reporting.StringTable.ReadString(1133331)
            Case 7 'GSDesign = 8           1.One sided partial conservation - participant means or standardized difference
                _summaryText = Reporting.StringTable.ReadString(1133404)
            Case 8 'GSDesign = 9           2.8.2 Kittelson and Emerson
                _summaryText = Reporting.StringTable.ReadString(1133485)
            Case 9 'GSDesign = 10          2.8.5 Type 2 sp.pocock
                _summaryText = Reporting.StringTable.ReadString(1133558)
            Case 10 'GSDesign = 11         2.8.6 Type 2 Obf
                _summaryText = Reporting.StringTable.ReadString(1133631)
            Case 11
                ' hr and tmValue are converted to text implicitly under Option Strict Off, so the
                ' decimal separator follows the current culture.
                _summaryText = Reporting.StringTable.ReadString(1133696) & hr & Reporting.StringTable.ReadString(1133763) & tmValue & Reporting.StringTable.ReadString(37224)
        End Select

        BuildDesignLabel = _summaryText
    End Function
#End Region
End Class
End Namespace
