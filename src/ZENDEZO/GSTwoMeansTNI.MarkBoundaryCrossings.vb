' Classifies each look of a group-sequential design by comparing its observed Z statistic with the
' boundary sets stored for one chosen stage, and records the outcome per look in CrossingFlags as
' a _CrossType value. MarkBoundaryCrossings reads the design code and sidedness from _looks(0),
' the boundaries from _looks(Stage) (BE, BH, BFE and BFH, each with LoBndZ and HiBndZ indexed by
' look) and each Z from _looks(i). The boundary arrays for Stage must already hold entries for
' looks 1 through StageCount before the call. Designs 2, 5 and 8 also overwrite
' _looks(0).AlternativeHypo, so later readers of that field see the changed value.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTNI

#Region "Interface: VB to DLL"
#Region "Structures Shared with VB"
    ''' <summary>
    ''' Outcome codes written into CrossingFlags; MarkBoundaryCrossings only ever assigns
    ''' CrossEfficacy or CrossFutility, so NoCross appears only where the array already held it.
    ''' </summary>
    Public Enum _CrossType
        NoCross = 0
        CrossEfficacy = 1
        CrossFutility = 2
    End Enum

#End Region
#End Region

    ''' <summary>
    ''' Stage picks whose boundaries are used for every comparison, while i walks all looks 1 to
    ''' StageCount, so one call re-evaluates earlier looks against the current stage's boundaries. A
    ''' flag is written only when a crossing is found; a look that crosses nothing keeps whatever
    ''' CrossingFlags(i) already held.
    ''' </summary>
    Private Sub MarkBoundaryCrossings(Stage As Integer)
        Dim i As Integer
        Dim cz As String
        _looks(Stage).BE.LoSpentCum(0) = 0      'no part of the alpha is spent initially for any value of theta
        ' Index 0 of _looks is read only for GSDesign and AlternativeHypo, never compared as a
        ' look.
        For i = 1 To StageCount
            ' The design code is re-read on every iteration, so the AlternativeHypo overrides in
            ' designs 2, 5 and 8 apply from the first look onward and persist after the call.
            Select Case _looks(0).GSDesign
                Case 1  ' constant Z, with two critical values for alpha assumed
                    cz = "z < w1 and z > w2"
                    ' A Z equal to -1.7E+308 skips the look entirely and leaves its flag
                    ' untouched; every case opens with the same test.
                    If _looks(i).Z = -1.7E+308 Then cz = "" : GoTo NEXT_Stage
                    ' AlternativeHypo = 2 compares against upper (HiBndZ) bounds; any other value
                    ' uses the mirrored lower (LoBndZ) comparisons.
                    If _looks(0).AlternativeHypo = 2 Then
                        If _looks(i).Z > _looks(Stage).BE.HiBndZ(i) Then cz = "EFFICACY: z > w2" : CrossingFlags(i) = _CrossType.CrossEfficacy
                        ' in this case there is no futility
                    Else
                        If _looks(i).Z < _looks(Stage).BE.LoBndZ(i) Then cz = "EFFICACY: z < w1" : CrossingFlags(i) = _CrossType.CrossEfficacy
                    End If
                Case 2, 3     ' symmetric Z
                    ' Design 2 forces the upper-bound branch regardless of the stored setting,
                    ' whereas design 3 keeps whatever AlternativeHypo held.
                    If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2
                    cz = "z < -Zb or  z > Zb"
                    If _looks(i).Z = -1.7E+308 Then cz = "" : GoTo NEXT_Stage
                    If _looks(0).AlternativeHypo = 2 Then
                        If _looks(i).Z > _looks(Stage).BE.HiBndZ(i) Then
                            cz = "EFFICACY: z > Zb" : CrossingFlags(i) = _CrossType.CrossEfficacy
                        ElseIf _looks(i).Z < _looks(Stage).BH.LoBndZ(i) Then
                            cz = "FUTILITY: z < -Zb" : CrossingFlags(i) = _CrossType.CrossEfficacy
                        End If
                    Else
                        If _looks(i).Z < _looks(Stage).BE.LoBndZ(i) Then
                            cz = "EFFICACY: z < -Zb" : CrossingFlags(i) = _CrossType.CrossEfficacy
                        ElseIf _looks(i).Z > _looks(Stage).BH.HiBndZ(i) Then
                            cz = "FUTILITY: z > Zb" : CrossingFlags(i) = _CrossType.CrossEfficacy
                        End If
                    End If
                ' Example with AlternativeHypo = 2, BE.HiBndZ(i) = 2.5 and BFE.LoBndZ(i) = 0.3: Z
                ' = 2.8 gives CrossEfficacy, Z = 0.1 gives CrossFutility, and Z = 1.0 lies between
                ' both bounds and writes nothing. The efficacy test runs first, so it wins if the
                ' bounds overlap.
                Case 4
                    cz = "z < -Zb or  z > Zb"
                    If _looks(i).Z = -1.7E+308 Then cz = "" : GoTo NEXT_Stage
                    If _looks(0).AlternativeHypo = 2 Then
                        If _looks(i).Z > _looks(Stage).BE.HiBndZ(i) Then
                            cz = "EFFICACY: z > Zb" : CrossingFlags(i) = _CrossType.CrossEfficacy
                        ElseIf _looks(i).Z < _looks(Stage).BFE.LoBndZ(i) Then
                            cz = "FUTILITY: z < -Zb" : CrossingFlags(i) = _CrossType.CrossFutility
                        End If
                    Else
                        If _looks(i).Z < _looks(Stage).BE.LoBndZ(i) Then
                            cz = "EFFICACY: z < -Zb" : CrossingFlags(i) = _CrossType.CrossEfficacy
                        ElseIf _looks(i).Z > _looks(Stage).BFE.HiBndZ(i) Then
                            cz = "FUTILITY: z > Zb" : CrossingFlags(i) = _CrossType.CrossFutility
                        End If
                    End If
                Case 5, 6     ' symmetric Z
                    ' Design 5 forces the upper-bound branch; design 6 keeps the stored setting.
                    If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2
                    cz = "z < -Zb or  z > Zb"
                    If _looks(i).Z = -1.7E+308 Then cz = "" : GoTo NEXT_Stage
                    If _looks(0).AlternativeHypo = 2 Then
                        ' BFH splits the test first: above it, only BE and then BFE decide;
                        ' otherwise BFE, BH and BE are checked in that order and the first
                        ' satisfied condition sets the flag.
                        If _looks(i).Z > _looks(Stage).BFH.HiBndZ(i) Then
                            If _looks(i).Z > _looks(Stage).BE.HiBndZ(i) Then
                                cz = "EFFICACY: z > Zb" : CrossingFlags(i) = _CrossType.CrossEfficacy
                            ElseIf _looks(i).Z < _looks(Stage).BFE.LoBndZ(i) Then
                                cz = "FUTILITY & Efficacy negative: z < -Zb" : CrossingFlags(i) = _CrossType.CrossFutility
                            End If
                        ElseIf _looks(i).Z < _looks(Stage).BFE.LoBndZ(i) Then
                            If _looks(i).Z < _looks(Stage).BH.LoBndZ(i) Then cz = "FUTILITY: z < -Zb" : CrossingFlags(i) = _CrossType.CrossEfficacy
                        ElseIf _looks(i).Z < _looks(Stage).BH.LoBndZ(i) Then
                            cz = "Efficacy & FUTILITY negative: z < -Zb" : CrossingFlags(i) = _CrossType.CrossEfficacy
                        ElseIf _looks(i).Z > _looks(Stage).BE.HiBndZ(i) Then
                            cz = "EFFICACY: z > Zb" : CrossingFlags(i) = _CrossType.CrossEfficacy
                        End If
                    Else
                        If _looks(i).Z < _looks(Stage).BFH.LoBndZ(i) Then
                            If _looks(i).Z < _looks(Stage).BE.LoBndZ(i) Then
                                cz = "FUTILITY & Efficacy negative: z < -Zb" : CrossingFlags(i) = _CrossType.CrossEfficacy
                            ElseIf _looks(i).Z > _looks(Stage).BFE.HiBndZ(i) Then
                                cz = "EFFICACY: z > Zb" : CrossingFlags(i) = _CrossType.CrossFutility
                            End If
                        ElseIf _looks(i).Z > _looks(Stage).BFE.HiBndZ(i) Then
                            If _looks(i).Z > _looks(Stage).BH.HiBndZ(i) Then cz = "FUTILITY: z > Zb" : CrossingFlags(i) = _CrossType.CrossEfficacy
                        ElseIf _looks(i).Z > _looks(Stage).BH.HiBndZ(i) Then
                            cz = "Efficacy & FUTILITY negative: z > Zb" : CrossingFlags(i) = _CrossType.CrossEfficacy
                        ElseIf _looks(i).Z < _looks(Stage).BE.LoBndZ(i) Then
                            cz = "EFFICACY: z < -Zb" : CrossingFlags(i) = _CrossType.CrossEfficacy
                        End If
                    End If
                Case 7        'only one critical value with both for efficacy and futility
                    cz = "z < -Zb or  z > Zb"
                    If _looks(i).Z = -1.7E+308 Then cz = "" : GoTo NEXT_Stage
                    If _looks(0).AlternativeHypo = 2 Then
                        ' Z beyond the efficacy bound moves on without a flag, so in design 7 only
                        ' futility crossings are recorded.
                        If _looks(i).Z > _looks(Stage).BE.HiBndZ(i) Then GoTo NEXT_Stage
                        If _looks(i).Z < _looks(Stage).BFE.LoBndZ(i) Then cz = "FUTILITY: z < -Zb" : CrossingFlags(i) = _CrossType.CrossFutility
                    Else
                        If _looks(i).Z < _looks(Stage).BE.LoBndZ(i) Then GoTo NEXT_Stage
                        If _looks(i).Z > _looks(Stage).BFE.HiBndZ(i) Then cz = "FUTILITY:  z > -Zb" : CrossingFlags(i) = _CrossType.CrossFutility
                    End If
                Case 8, 9
                    ' Design 8 forces the upper-bound branch; design 9 keeps the stored setting.
                    ' Only the two futility tests in this case write a flag; every other path
                    ' records nothing for the look.
                    If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2
                    cz = "z < -Zb or  z > Zb"
                    If _looks(i).Z = -1.7E+308 Then cz = "" : GoTo NEXT_Stage
                    If _looks(0).AlternativeHypo = 2 Then
                        If _looks(i).Z > _looks(Stage).BFH.HiBndZ(i) Then
                            If _looks(i).Z > _looks(Stage).BE.HiBndZ(i) Then GoTo NEXT_Stage
                            If _looks(i).Z < _looks(Stage).BFE.LoBndZ(i) Then cz = "FUTILITY: z < -Zb" : CrossingFlags(i) = _CrossType.CrossFutility
                        Else
                            If _looks(i).Z < _looks(Stage).BFE.LoBndZ(i) Then
                                If _looks(i).Z < _looks(Stage).BH.LoBndZ(i) Then GoTo NEXT_Stage
                            Else
                                If _looks(i).Z < _looks(Stage).BH.LoBndZ(i) Then GoTo NEXT_Stage
                                If _looks(i).Z > _looks(Stage).BE.HiBndZ(i) Then
                                End If
                            End If
                        End If
                    Else
                        If _looks(i).Z < _looks(Stage).BFH.LoBndZ(i) Then
                            If _looks(i).Z < _looks(Stage).BE.LoBndZ(i) Then GoTo NEXT_Stage
                            If _looks(i).Z > _looks(Stage).BFE.HiBndZ(i) Then cz = "FUTILITY: z > Zb" : CrossingFlags(i) = _CrossType.CrossFutility
                        Else
                            If _looks(i).Z > _looks(Stage).BFE.HiBndZ(i) Then
                                If _looks(i).Z > _looks(Stage).BH.HiBndZ(i) Then GoTo NEXT_Stage
                            Else
                                If _looks(i).Z > _looks(Stage).BH.HiBndZ(i) Then GoTo NEXT_Stage
                                If _looks(i).Z < _looks(Stage).BE.LoBndZ(i) Then
                                End If
                            End If
                        End If
                    End If
            End Select
' Every early exit from a case lands at the end of the loop body, so GoTo NEXT_Stage acts like
' Continue For.
NEXT_Stage:
        Next
    End Sub


End Class
End Namespace
