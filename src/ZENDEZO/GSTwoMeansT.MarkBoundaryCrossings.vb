' Classifies each stage of a group sequential design by whether its observed Z statistic lies
' beyond the stage's efficacy or futility bounds, and records the result in StageIndexMap.
' MarkBoundaryCrossings takes the Z of every stage from _looks(1) to _looks(MaxStageIndex) and
' reads the bound sets BE, BH, BFE and BFH from one chosen look I. It takes the design code and
' sidedness from _looks(0). The design code chooses which bound sets are compared and whether a
' crossing counts as efficacy or futility. Only crossings are written, and design codes 2, 5 and 8
' also overwrite the sidedness stored on _looks(0).
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansT

    ''' <summary>
    ''' Outcome recorded per stage in StageIndexMap; the method below writes only CrossEfficacy and
    ''' CrossFutility, so a stage that crosses nothing keeps whatever value it already held.
    ''' </summary>
    Enum _CrossType
        NoCross
        CrossEfficacy
        CrossFutility
    End Enum

    Private Sub MarkBoundaryCrossings(ByVal I As Integer) ' Cross check the CIs
        Dim I2 As Integer
        Dim ST As String
        ' Seeds entry 0 of the low-side cumulative spending on look I's BE bounds with zero; the
        ' loop below starts at stage 1 and does not read it.
        _looks(I).BE.LoSpentCum(0) = 0.0
        ' Stage 0 is not classified. The Select runs afresh for every stage, so a change to
        ' _looks(0) made during one stage applies to all later stages.
        For I2 = 1 To MaxStageIndex
            ' Codes other than 1 through 9 match no Case, so those stages get no mark.
            Select Case _looks(0).GSDesign
                Case 1 ' Group Sequential Single Sided (non Futility)
                    With _looks(I)
                        ' ST is reset to the default string for every stage, then replaced by a
                        ' crossing label or emptied.
                        ST = Reporting.StringTable.ReadString(1119611)
                        ' A Z of -1.7E+308 makes the stage skip: ST becomes empty and
                        ' StageIndexMap is not written for it. The same test opens every design
                        ' branch.
                        If _looks(I2).Z = -1.7E+308 Then
                            ST = ""
                        Else
                            ' With AlternativeHypo 2 the test is Z above the high efficacy bound;
                            ' any other value mirrors it to Z below the low bound. Design 1 has no
                            ' futility test, so it can only mark efficacy.
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(I2).Z > .BE.HiBndZ(I2) Then
                                    ST = Reporting.StringTable.ReadString(1119628)
                                    StageIndexMap(I2) = _CrossType.CrossEfficacy
                                End If
                            Else
                                If _looks(I2).Z < .BE.LoBndZ(I2) Then
                                    ST = Reporting.StringTable.ReadString(1119628)
                                    StageIndexMap(I2) = _CrossType.CrossEfficacy
                                End If
                            End If
                        End If
                    End With
                Case 2, 3 ' Critical Strip for both Class 2&3
                    With _looks(I)
                        ' Design 2 forces AlternativeHypo to 2 on _looks(0) itself; the change
                        ' outlives this call and is seen by every later stage and any other reader
                        ' of look 0. Design 3 keeps the stored sidedness.
                        If _looks(0).GSDesign = 2 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        ST = Reporting.StringTable.ReadString(1119611)
                        If _looks(I2).Z = -1.7E+308 Then
                            ST = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then
                                If _looks(I2).Z > .BE.HiBndZ(I2) Then
                                    ST = Reporting.StringTable.ReadString(1119679)
                                    StageIndexMap(I2) = _CrossType.CrossEfficacy
                                ElseIf _looks(I2).Z < .BH.LoBndZ(I2) Then
                                    ST = Reporting.StringTable.ReadString(1119716)
                                    StageIndexMap(I2) = _CrossType.CrossEfficacy
                                End If
                            Else
                                If _looks(I2).Z < .BE.LoBndZ(I2) Then
                                    ST = Reporting.StringTable.ReadString(1119679)
                                    StageIndexMap(I2) = _CrossType.CrossEfficacy
                                ElseIf _looks(I2).Z > .BH.HiBndZ(I2) Then
                                    ST = Reporting.StringTable.ReadString(1119716)
                                    StageIndexMap(I2) = _CrossType.CrossEfficacy
                                End If
                            End If
                        End If
                    End With
                Case 4 ' Stacy Non Binding
                    With _looks(I)
                        ST = Reporting.StringTable.ReadString(1119611)
                        If _looks(I2).Z = -1.7E+308 Then
                            ST = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then
                                ' Efficacy is tested before futility. For example, at stage 2 with
                                ' HiBndZ(2)=2.5 and BFE.LoBndZ(2)=0.3, a Z of 2.7 marks
                                ' CrossEfficacy, a Z of 0.1 marks CrossFutility and a Z of 1.0
                                ' marks nothing.
                                If _looks(I2).Z > .BE.HiBndZ(I2) Then
                                    ST = Reporting.StringTable.ReadString(1119753)
                                    StageIndexMap(I2) = _CrossType.CrossEfficacy
                                ElseIf _looks(I2).Z < .BFE.LoBndZ(I2) Then
                                    ST = Reporting.StringTable.ReadString(1119786)
                                    StageIndexMap(I2) = _CrossType.CrossFutility
                                End If
                            Else
                                If _looks(I2).Z < .BE.LoBndZ(I2) Then
                                    ST = Reporting.StringTable.ReadString(1119753)
                                    StageIndexMap(I2) = _CrossType.CrossEfficacy
                                ElseIf _looks(I2).Z > .BFE.HiBndZ(I2) Then
                                    ST = Reporting.StringTable.ReadString(1119786)
                                    StageIndexMap(I2) = _CrossType.CrossFutility
                                End If
                            End If
                        End If
                    End With
                Case 5, 6 ' Stacy Binding for both Class 5&6
                    With _looks(I)
                        ' As in designs 2 and 8, design 5 rewrites the stored sidedness to 2,
                        ' while design 6 leaves it as set.
                        If _looks(0).GSDesign = 5 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        ST = Reporting.StringTable.ReadString(1119611)
                        If _looks(I2).Z = -1.7E+308 Then
                            ST = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then
                                ' The BFH high bound splits the tests: above it, BE gives efficacy
                                ' and BFE gives futility; at or below it, only efficacy can be
                                ' marked, through BH or BE. Example: with BFH.HiBndZ=1.0,
                                ' BFE.LoBndZ=0.5, BH.LoBndZ=-2.0 and BE.HiBndZ=2.5, a Z of -2.3
                                ' falls below both BFE and BH and is marked efficacy with its own
                                ' label, while a Z of 0.8 marks nothing.
                                If _looks(I2).Z > .BFH.HiBndZ(I2) Then
                                    If _looks(I2).Z > .BE.HiBndZ(I2) Then
                                        ST = Reporting.StringTable.ReadString(1119819)
                                        StageIndexMap(I2) = _CrossType.CrossEfficacy
                                    ElseIf _looks(I2).Z < .BFE.LoBndZ(I2) Then
                                        ST = Reporting.StringTable.ReadString(1119866)
                                        StageIndexMap(I2) = _CrossType.CrossFutility
                                    End If
                                Else
                                    If _looks(I2).Z < .BFE.LoBndZ(I2) Then
                                        If _looks(I2).Z < .BH.LoBndZ(I2) Then
                                            ST = Reporting.StringTable.ReadString(1119950)
                                            StageIndexMap(I2) = _CrossType.CrossEfficacy
                                        End If
                                    Else
                                        If _looks(I2).Z < .BH.LoBndZ(I2) Then
                                            ST = Reporting.StringTable.ReadString(1119716)
                                            StageIndexMap(I2) = _CrossType.CrossEfficacy
                                        ElseIf _looks(I2).Z > .BE.HiBndZ(I2) Then
                                            ST = Reporting.StringTable.ReadString(1119679)
                                            StageIndexMap(I2) = _CrossType.CrossEfficacy
                                        End If
                                    End If
                                End If
                            Else
                                ' Mirror of the branch above for any other sidedness: BFH.LoBndZ
                                ' splits the tests and every comparison flips direction.
                                If _looks(I2).Z < .BFH.LoBndZ(I2) Then
                                    If _looks(I2).Z < .BE.LoBndZ(I2) Then
                                        ST = Reporting.StringTable.ReadString(1119819)
                                        StageIndexMap(I2) = _CrossType.CrossEfficacy
                                    ElseIf _looks(I2).Z > .BFE.HiBndZ(I2) Then
                                        ST = Reporting.StringTable.ReadString(1119866)
                                        StageIndexMap(I2) = _CrossType.CrossFutility
                                    End If
                                Else
                                    If _looks(I2).Z > .BFE.HiBndZ(I2) Then
                                        If _looks(I2).Z > .BH.HiBndZ(I2) Then
                                            ST = Reporting.StringTable.ReadString(1119950)
                                            StageIndexMap(I2) = _CrossType.CrossEfficacy
                                        End If
                                    Else
                                        If _looks(I2).Z > .BH.HiBndZ(I2) Then
                                            ST = Reporting.StringTable.ReadString(1119716)
                                            StageIndexMap(I2) = _CrossType.CrossEfficacy
                                        ElseIf _looks(I2).Z < .BE.LoBndZ(I2) Then
                                            ST = Reporting.StringTable.ReadString(1119679)
                                            StageIndexMap(I2) = _CrossType.CrossEfficacy
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End With
                Case 7 ' Pocock Non-Binding
                    With _looks(I)
                        ST = Reporting.StringTable.ReadString(1119611)
                        If _looks(I2).Z = -1.7E+308 Then
                            ST = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then
                                ' Design 7 marks only futility: a Z past the efficacy bound is
                                ' left unmarked, and short of it a Z under BFE.LoBndZ marks
                                ' CrossFutility.
                                If Not (_looks(I2).Z > .BE.HiBndZ(I2)) Then
                                    If _looks(I2).Z < .BFE.LoBndZ(I2) Then
                                        ST = Reporting.StringTable.ReadString(1119786)
                                        StageIndexMap(I2) = _CrossType.CrossFutility
                                    End If
                                End If
                            Else
                                ' Mirrored futility test for any other sidedness: Z not below the
                                ' efficacy low bound but above BFE.HiBndZ.
                                If Not (_looks(I2).Z < .BE.LoBndZ(I2)) Then
                                    If _looks(I2).Z > .BFE.HiBndZ(I2) Then
                                        ST = Reporting.StringTable.ReadString(1119786)
                                        StageIndexMap(I2) = _CrossType.CrossFutility
                                    End If
                                End If
                            End If
                        End If
                    End With
                Case 8, 9 ' Critical Strip for both Cases
                    With _looks(I)
                        ' Design 8 forces AlternativeHypo to 2 like designs 2 and 5; design 9
                        ' keeps the stored value.
                        If _looks(0).GSDesign = 8 Then
                            _looks(0).AlternativeHypo = 2
                        End If
                        ST = Reporting.StringTable.ReadString(1119611)
                        If _looks(I2).Z = -1.7E+308 Then
                            ST = ""
                        Else
                            If _looks(0).AlternativeHypo = 2 Then
                                ' Futility is marked only when Z is above BFH.HiBndZ, not above
                                ' BE.HiBndZ and below BFE.LoBndZ; designs 8 and 9 never mark
                                ' efficacy. With BFH.HiBndZ=0.2, BE.HiBndZ=2.5 and BFE.LoBndZ=0.6,
                                ' a Z of 0.4 passes all three tests and marks CrossFutility.
                                If _looks(I2).Z > .BFH.HiBndZ(I2) Then
                                    If Not (_looks(I2).Z > .BE.HiBndZ(I2)) Then
                                        If _looks(I2).Z < .BFE.LoBndZ(I2) Then
                                            ST = Reporting.StringTable.ReadString(1119866)
                                            StageIndexMap(I2) = _CrossType.CrossFutility
                                        End If
                                    End If
                                End If
                            Else
                                ' Mirror of the three-part futility test: below BFH.LoBndZ, not
                                ' below BE.LoBndZ, and above BFE.HiBndZ.
                                If _looks(I2).Z < .BFH.LoBndZ(I2) Then
                                    If Not (_looks(I2).Z < .BE.LoBndZ(I2)) Then
                                        If _looks(I2).Z > .BFE.HiBndZ(I2) Then
                                            ST = Reporting.StringTable.ReadString(1119866)
                                            StageIndexMap(I2) = _CrossType.CrossFutility
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End With
            End Select ' Next Design
        Next
    End Sub

End Class
End Namespace
