' Classifies, for one reference look i, which looks 1 through _groupCount have crossed a stopping
' boundary by comparing each look's Z with the boundary arrays held on _looks(i). Design settings
' are read from _looks(0): GSDesign picks which of the BE, BH, BFE and BFH boundary sets take
' part, and AlternativeHypo picks the upper side (HiBndZ) or the lower side (LoBndZ). Results go
' into the shared LookCrossFlags array as _CrossType values, and a message text for each look is
' read from StringTable by id into a local. Designs 2, 5 and 8 rewrite _looks(0).AlternativeHypo,
' so that change persists after the call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTSM


    ''' <summary>
    ''' LookCrossFlags(j) is written only when a crossing is found and never set to NoCross here, so
    ''' a look with no crossing keeps whatever flag it had before the call. The boundary arrays on
    ''' _looks(i) must hold indexes up to _groupCount.
    ''' </summary>
    Private Sub MarkCrossedLooks(ByVal i As Integer)

        Dim j As Integer
        Dim LookCrosComm As String

        ' The loop below starts at 1 and never writes index 0; _looks(0) is only read for design
        ' settings.
        _looks(i).BE.LoSpentCum(0) = 0.0#

        ' Each look j is tested on its own, and only one Select branch runs per look, so at most
        ' one flag value is written for each j.
        For j = 1 To _groupCount
            'Check for crossing boundaries
            Select Case _looks(0).GSDesign
                Case 1
                    ' Default text, replaced when a boundary is crossed. Design 1 checks only BE:
                    ' with AlternativeHypo 2 a Z above BE.HiBndZ(j) counts, otherwise a Z below
                    ' BE.LoBndZ(j).
                    LookCrosComm = StringTable.ReadString(1119611)
                    ' A Z equal to -1.7E+308 gets an empty text and no flag; every design repeats
                    ' this check first.
                    If _looks(j).Z = -1.7E+308 Then
                        LookCrosComm = ""

                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        If _looks(j).Z > _looks(i).BE.HiBndZ(j) Then
                            LookCrosComm = StringTable.ReadString(1119628)
                            LookCrossFlags(j) = _CrossType.CrossEfficacy
                        End If
                    Else
                        If _looks(j).Z < _looks(i).BE.LoBndZ(j) Then
                            LookCrosComm = StringTable.ReadString(1119628)
                            LookCrossFlags(j) = _CrossType.CrossEfficacy
                        End If
                    End If
                Case 2, 3
                    'If asymmetric less Alpha then reset the Alternative Hypo to 2 to compare the correct boundaries.
                    If _looks(0).GSDesign = 2 Then
                        ' This writes to the shared _looks(0), so design 2 always takes the
                        ' upper-side branch below, and the value stays changed for later looks and
                        ' callers.
                        _looks(0).AlternativeHypo = 2
                    End If

                    LookCrosComm = StringTable.ReadString(1119611)
                    If _looks(j).Z = -1.7E+308 Then
                        LookCrosComm = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        'Adjust for efficacy... Use HiBndZ for 2-sided testing
                        If _looks(j).Z > _looks(i).BE.HiBndZ(j) Then
                            LookCrosComm = StringTable.ReadString(1119679)
                            LookCrossFlags(j) = _CrossType.CrossEfficacy

                            'Do not apply Futility Boundaries here
                        ElseIf _looks(j).Z < _looks(i).BH.LoBndZ(j) Then
                            ' Falling below BH.LoBndZ(j) is also flagged CrossEfficacy; only the
                            ' message id tells it apart from the BE crossing above.
                            LookCrosComm = StringTable.ReadString(1119716)
                            LookCrossFlags(j) = _CrossType.CrossEfficacy

                        End If
                    Else
                        ' Lower-side mirror: BE.LoBndZ and BH.HiBndZ take the roles of BE.HiBndZ
                        ' and BH.LoBndZ.
                        If _looks(j).Z < _looks(i).BE.LoBndZ(j) Then
                            LookCrosComm = StringTable.ReadString(1119679)
                            LookCrossFlags(j) = _CrossType.CrossEfficacy
                        ElseIf _looks(j).Z > _looks(i).BH.HiBndZ(j) Then
                            LookCrosComm = StringTable.ReadString(1119716)
                            LookCrossFlags(j) = _CrossType.CrossEfficacy
                        End If
                    End If
                Case 4
                    LookCrosComm = StringTable.ReadString(1119611)

                    If _looks(j).Z = -1.7E+308 Then
                        LookCrosComm = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        ' Design 4 pairs BE with BFE: passing BE sets CrossEfficacy and passing
                        ' BFE on the opposite side sets CrossFutility. BE is tested first, so it
                        ' wins if both conditions hold.
                        If _looks(j).Z > _looks(i).BE.HiBndZ(j) Then
                            LookCrosComm = StringTable.ReadString(1119753)
                            LookCrossFlags(j) = _CrossType.CrossEfficacy
                        ElseIf _looks(j).Z < _looks(i).BFE.LoBndZ(j) Then
                            LookCrosComm = StringTable.ReadString(1119786)
                            LookCrossFlags(j) = _CrossType.CrossFutility
                        End If
                    Else
                        If _looks(j).Z < _looks(i).BE.LoBndZ(j) Then
                            LookCrosComm = StringTable.ReadString(1119753)
                            LookCrossFlags(j) = _CrossType.CrossEfficacy
                        ElseIf _looks(j).Z > _looks(i).BFE.HiBndZ(j) Then
                            LookCrosComm = StringTable.ReadString(1119786)
                            LookCrossFlags(j) = _CrossType.CrossFutility
                        End If
                    End If
                Case 5, 6
                    If _looks(0).GSDesign = 5 Then
                        ' Same forcing of the upper side as for design 2, written into the shared
                        ' _looks(0).
                        _looks(0).AlternativeHypo = 2
                    End If

                    LookCrosComm = StringTable.ReadString(1119611)

                    If _looks(j).Z = -1.7E+308 Then
                        LookCrosComm = ""
                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        ' Example: with BFH.HiBndZ 1.0, BE.HiBndZ 2.5 and BFE.LoBndZ 1.5, a Z of
                        ' 1.2 passes this test, fails Z > 2.5 and, since 1.2 < 1.5, is flagged
                        ' CrossFutility. A Z of 2.7 is flagged CrossEfficacy instead.
                        If _looks(j).Z > _looks(i).BFH.HiBndZ(j) Then
                            If _looks(j).Z > _looks(i).BE.HiBndZ(j) Then
                                LookCrosComm = StringTable.ReadString(1119819)
                                LookCrossFlags(j) = _CrossType.CrossEfficacy
                            ElseIf _looks(j).Z < _looks(i).BFE.LoBndZ(j) Then
                                LookCrosComm = StringTable.ReadString(1119866)
                                LookCrossFlags(j) = _CrossType.CrossFutility
                            End If
                        ElseIf _looks(j).Z < _looks(i).BFE.LoBndZ(j) Then
                            ' Here Z is not above BFH.HiBndZ but is below BFE.LoBndZ. Only a
                            ' further drop below BH.LoBndZ sets a flag, and no futility flag is
                            ' possible on this path.
                            If _looks(j).Z < _looks(i).BH.LoBndZ(j) Then
                                LookCrosComm = StringTable.ReadString(1119950)
                                LookCrossFlags(j) = _CrossType.CrossEfficacy
                            End If
                        Else
                            ' Here Z is at most BFH.HiBndZ and at least BFE.LoBndZ, so the same BH
                            ' and BE tests as in designs 2 and 3 apply.
                            If _looks(j).Z < _looks(i).BH.LoBndZ(j) Then
                                LookCrosComm = StringTable.ReadString(1119716)
                                LookCrossFlags(j) = _CrossType.CrossEfficacy
                            ElseIf _looks(j).Z > _looks(i).BE.HiBndZ(j) Then
                                LookCrosComm = StringTable.ReadString(1119679)
                                LookCrossFlags(j) = _CrossType.CrossEfficacy
                            End If
                        End If
                    Else
                        ' Lower-side mirror of the block above, with every Hi and Lo bound swapped
                        ' and each comparison reversed.
                        If _looks(j).Z < _looks(i).BFH.LoBndZ(j) Then
                            If _looks(j).Z < _looks(i).BE.LoBndZ(j) Then
                                LookCrosComm = StringTable.ReadString(1119819)
                                LookCrossFlags(j) = _CrossType.CrossEfficacy
                            ElseIf _looks(j).Z > _looks(i).BFE.HiBndZ(j) Then
                                LookCrosComm = StringTable.ReadString(1119866)
                                LookCrossFlags(j) = _CrossType.CrossFutility
                            End If
                        ElseIf _looks(j).Z > _looks(i).BFE.HiBndZ(j) Then
                            If _looks(j).Z > _looks(i).BH.HiBndZ(j) Then
                                LookCrosComm = StringTable.ReadString(1119950)
                                LookCrossFlags(j) = _CrossType.CrossEfficacy
                            End If
                        Else
                            If _looks(j).Z > _looks(i).BH.HiBndZ(j) Then
                                LookCrosComm = StringTable.ReadString(1119716)
                                LookCrossFlags(j) = _CrossType.CrossEfficacy
                            ElseIf _looks(j).Z < _looks(i).BE.LoBndZ(j) Then
                                LookCrosComm = StringTable.ReadString(1119679)
                                LookCrossFlags(j) = _CrossType.CrossEfficacy
                            End If
                        End If
                    End If


                Case 7
                    LookCrosComm = StringTable.ReadString(1119611)

                    If _looks(j).Z = -1.7E+308 Then
                        LookCrosComm = ""

                    ElseIf _looks(0).AlternativeHypo = 2 Then

                        ' An efficacy crossing jumps to LookEx1, which skips the futility test; no
                        ' flag is written and the default text stays.
                        If _looks(j).Z > _looks(i).BE.HiBndZ(j) Then
                            GoTo LookEx1
                        End If

                        If _looks(j).Z < _looks(i).BFE.LoBndZ(j) Then
                            LookCrosComm = StringTable.ReadString(1119786)
                            LookCrossFlags(j) = _CrossType.CrossFutility

                        End If

                    ElseIf _looks(j).Z < _looks(i).BE.LoBndZ(j) Then
                        ' Lower-side efficacy crossing takes the same jump, so for design 7 only
                        ' CrossFutility is ever recorded.
                        GoTo LookEx1
                    Else
                        If _looks(j).Z > _looks(i).BFE.HiBndZ(j) Then
                            LookCrosComm = StringTable.ReadString(1119786)
                            LookCrossFlags(j) = _CrossType.CrossFutility

                        End If

                    End If

' Label at the end of the design 7 branch; jumping here simply leaves the Select for this j.
LookEx1:

                Case 8, 9
                    If _looks(0).GSDesign = 8 Then
                        ' Design 8 forces the upper side in the shared _looks(0), as designs 2 and
                        ' 5 do.
                        _looks(0).AlternativeHypo = 2
                    End If

                    LookCrosComm = StringTable.ReadString(1119611)

                    If _looks(j).Z = -1.7E+308 Then
                        LookCrosComm = ""

                    ElseIf _looks(0).AlternativeHypo = 2 Then
                        ' Same branching as designs 5 and 6, except that each efficacy crossing
                        ' jumps to LookEx3 without writing a flag, so designs 8 and 9 record only
                        ' CrossFutility.
                        If _looks(j).Z > _looks(i).BFH.HiBndZ(j) Then
                            If _looks(j).Z > _looks(i).BE.HiBndZ(j) Then
                                GoTo LookEx3
                            End If

                            If _looks(j).Z < _looks(i).BFE.LoBndZ(j) Then
                                LookCrosComm = StringTable.ReadString(1119866)
                                LookCrossFlags(j) = _CrossType.CrossFutility
                            End If

                        ElseIf _looks(j).Z < _looks(i).BFE.LoBndZ(j) Then
                            If _looks(j).Z < _looks(i).BH.LoBndZ(j) Then
                                GoTo LookEx3
                            End If

                        Else
                            If _looks(j).Z < _looks(i).BH.LoBndZ(j) Then
                                GoTo LookEx3
                            End If

                            If _looks(j).Z > _looks(i).BE.HiBndZ(j) Then

                            End If

                        End If

                    ElseIf _looks(j).Z < _looks(i).BFH.LoBndZ(j) Then


                        ' Lower-side mirror: a Z below BE.LoBndZ jumps out before the BFE.HiBndZ
                        ' futility test can run.
                        If _looks(j).Z < _looks(i).BE.LoBndZ(j) Then
                            GoTo LookEx3
                        End If

                        If _looks(j).Z > _looks(i).BFE.HiBndZ(j) Then
                            LookCrosComm = StringTable.ReadString(1119866)
                            LookCrossFlags(j) = _CrossType.CrossFutility

                        End If
                    Else
                        If _looks(j).Z > _looks(i).BFE.HiBndZ(j) Then
                            If _looks(j).Z > _looks(i).BH.HiBndZ(j) Then
                                GoTo LookEx3

                            End If
                        Else
                            If _looks(j).Z > _looks(i).BH.HiBndZ(j) Then
                                GoTo LookEx3


                            End If
                            If _looks(j).Z < _looks(i).BE.LoBndZ(j) Then
                            End If
                        End If
                    End If
            End Select

' Target of the design 8 and 9 jumps. It sits after End Select, so the loop moves straight on to
' the next j.
LookEx3:

        Next

    End Sub

    ''' <summary>
    ''' Values stored in LookCrossFlags. MarkCrossedLooks writes only CrossEfficacy and
    ''' CrossFutility.
    ''' </summary>
    Public Enum _CrossType As Integer
        NoCross = 0
        CrossEfficacy = 1
        CrossFutility = 2
    End Enum

End Class
End Namespace
