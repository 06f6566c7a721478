' Classifies each interim look of a group sequential design by comparing that look's test
' statistic Z with the boundary arrays held on one selected look entry. The design code stored on
' entry 0 picks the branch, and the alternative-hypothesis code on the same entry decides whether
' the upper or the lower boundaries apply. A crossing writes CrossEfficacy or CrossFutility into
' BoundaryFlags at the look's index and loads a message from StringTable. Designs 2, 5 and 8
' overwrite the alternative-hypothesis code on entry 0, and that change stays after the method
' returns.
Imports Reporting
Imports System.Math

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonSM

#Region "Data Type added for this Special Module"
    ''' <summary>
    ''' Holds the outcome of the boundary check for each look. NoCross is the first member, so it is
    ''' the zero default. CheckBoundaries only ever assigns the other two members, so a look that
    ''' crosses nothing keeps whatever flag it already had.
    ''' </summary>
    Public Enum _CrossType
        NoCross
        CrossEfficacy
        CrossFutility
    End Enum
#End Region

#Region "Local Variables Added to Complete this Special Module"
#End Region

#Region "New GroupSeq Subroutine(s) (developed specifically for this GSOnePoissonSM module)"
    ''' <summary>
    ''' ThisSum selects which _lookTypes entry supplies the BE, BH, BFE and BFH boundary arrays,
    ''' while the Z values come from entries 1 through LookCount. Each boundary array is indexed by
    ''' look number, so it needs at least LookCount + 1 elements.
    ''' </summary>
    Private Sub CheckBoundaries(ByVal ThisSum As Integer)
        Dim j As Integer
        Dim Message As String
        ' Puts zero in slot 0 of the lower cumulative spending array of the ThisSum entry before
        ' any look is examined; nothing else in this method reads that array.
        _lookTypes(ThisSum).BE.LoSpentCum(0) = 0.0#
        ' Looks are numbered from 1, so entry 0 is never compared and serves only for design-wide
        ' settings.
        For j = 1 To LookCount
            Select Case _lookTypes(0).GSDesign
                Case 1 'Fixed Sample Size
                    ' With a fixed sample size, only the efficacy boundary BE is tested: above
                    ' HiBndZ for an upper-tailed test, below LoBndZ otherwise.
                    With _lookTypes(ThisSum)
                        Message = StringTable.ReadString(1119611)
                        ' A Z equal to -1.7E+308 is compared with nothing and its message is
                        ' cleared, so no flag is written for that look.
                        If _lookTypes(j).Z = -1.7E+308 Then
                            Message = ""
                        ElseIf _lookTypes(0).AlternativeHypo = 2 Then
                            If _lookTypes(j).Z > .BE.HiBndZ(j) Then
                                Message = StringTable.ReadString(1119628)
                                BoundaryFlags(j) = _CrossType.CrossEfficacy
                            End If
                        ElseIf _lookTypes(j).Z < .BE.LoBndZ(j) Then
                            Message = StringTable.ReadString(1119628)
                            BoundaryFlags(j) = _CrossType.CrossEfficacy
                        End If
                    End With
                Case 2, 3 'O'Brien-Fleming-Like Boundaries, Pocock-Like Boundaries
                    ' Design 2 is forced onto the upper-tailed branch; design 3 keeps whatever
                    ' AlternativeHypo already holds.
                    If _lookTypes(0).GSDesign = 2 Then
                        _lookTypes(0).AlternativeHypo = 2
                    Else
                    End If
                    With _lookTypes(ThisSum)
                        Message = StringTable.ReadString(1119611)
                        If _lookTypes(j).Z = -1.7E+308 Then
                            Message = ""
                        ElseIf _lookTypes(0).AlternativeHypo = 2 Then
                            ' Both sides count as efficacy here: rising above BE.HiBndZ or falling
                            ' below BH.LoBndZ both set CrossEfficacy, and only the message
                            ' differs.
                            If _lookTypes(j).Z > .BE.HiBndZ(j) Then
                                Message = StringTable.ReadString(1119679)
                                BoundaryFlags(j) = _CrossType.CrossEfficacy
                            ElseIf _lookTypes(j).Z < .BH.LoBndZ(j) Then
                                Message = StringTable.ReadString(1119716)
                                BoundaryFlags(j) = _CrossType.CrossEfficacy
                            End If
                        Else
                            If _lookTypes(j).Z < .BE.LoBndZ(j) Then
                                Message = StringTable.ReadString(1119679)
                                BoundaryFlags(j) = _CrossType.CrossEfficacy
                            ElseIf _lookTypes(j).Z > .BH.HiBndZ(j) Then
                                Message = StringTable.ReadString(1119716)
                                BoundaryFlags(j) = _CrossType.CrossEfficacy
                            End If
                        End If
                    End With
                Case 4 'Haybittle-Peto Boundaries
                    With _lookTypes(ThisSum)
                        Message = StringTable.ReadString(1119611)
                        If _lookTypes(j).Z = -1.7E+308 Then
                            Message = ""
                        ElseIf _lookTypes(0).AlternativeHypo = 2 Then 'Upper Tailed Test
                            ' For example, with BE.HiBndZ(j) = 2.8 and BFE.LoBndZ(j) = 0.5, Z =
                            ' 3.0 flags efficacy and Z = 0.3 flags futility. Z = 1.2 leaves the
                            ' flag unchanged and keeps the default message.
                            If _lookTypes(j).Z > .BE.HiBndZ(j) Then
                                Message = StringTable.ReadString(1119753)
                                BoundaryFlags(j) = _CrossType.CrossEfficacy
                            ElseIf _lookTypes(j).Z < .BFE.LoBndZ(j) Then
                                Message = StringTable.ReadString(1119786)
                                BoundaryFlags(j) = _CrossType.CrossFutility
                            End If
                        Else 'Lower Tailed Test
                            If _lookTypes(j).Z < .BE.LoBndZ(j) Then
                                Message = StringTable.ReadString(1119753)
                                BoundaryFlags(j) = _CrossType.CrossEfficacy
                            ElseIf _lookTypes(j).Z > .BFE.HiBndZ(j) Then
                                Message = StringTable.ReadString(1119786)
                                BoundaryFlags(j) = _CrossType.CrossFutility
                            End If
                        End If
                    End With
                Case 5, 6 'O'Brien-Fleming-Type Efficacy & Futility, Pocock-Type Efficacy & Futility
                    ' Design 5 is forced onto the upper-tailed branch; design 6 uses the stored
                    ' AlternativeHypo.
                    If _lookTypes(0).GSDesign = 5 Then
                        _lookTypes(0).AlternativeHypo = 2
                    Else
                    End If
                    With _lookTypes(ThisSum)
                        Message = StringTable.ReadString(1119611)
                        If _lookTypes(j).Z = -1.7E+308 Then
                            Message = ""
                        ElseIf _lookTypes(0).AlternativeHypo = 2 Then 'Upper Tailed Test
                            ' The order of the tests splits the Z line into regions. Above
                            ' BFH.HiBndZ, only efficacy on BE or futility on BFE can be flagged.
                            ' Otherwise a Z below BFE.LoBndZ is checked against BH, and only after
                            ' that are BH and BE tested on their own.
                            If _lookTypes(j).Z > .BFH.HiBndZ(j) Then
                                If _lookTypes(j).Z > .BE.HiBndZ(j) Then
                                    Message = StringTable.ReadString(1119819)
                                    BoundaryFlags(j) = _CrossType.CrossEfficacy
                                ElseIf _lookTypes(j).Z < .BFE.LoBndZ(j) Then
                                    Message = StringTable.ReadString(1119866)
                                    BoundaryFlags(j) = _CrossType.CrossFutility
                                End If
                            ElseIf _lookTypes(j).Z < .BFE.LoBndZ(j) Then
                                ' For example, with BFH.HiBndZ(j) = 1.0, BFE.LoBndZ(j) = -0.5 and
                                ' BH.LoBndZ(j) = -2.5, Z = -3.0 lands here and flags efficacy with
                                ' message 1119950. Z = -1.0 reaches this branch but fails the
                                ' nested test, so nothing is flagged and the later BH and BE tests
                                ' are skipped.
                                If _lookTypes(j).Z < .BH.LoBndZ(j) Then
                                    Message = StringTable.ReadString(1119950)
                                    BoundaryFlags(j) = _CrossType.CrossEfficacy
                                End If
                            ElseIf _lookTypes(j).Z < .BH.LoBndZ(j) Then
                                Message = StringTable.ReadString(1119716)
                                BoundaryFlags(j) = _CrossType.CrossEfficacy
                            ElseIf _lookTypes(j).Z > .BE.HiBndZ(j) Then
                                Message = StringTable.ReadString(1119679)
                                BoundaryFlags(j) = _CrossType.CrossEfficacy
                            End If
                        Else
                            ' Mirrors the upper-tailed branch with every comparison reversed,
                            ' reading LoBndZ where that branch reads HiBndZ and the other way
                            ' round.
                            If _lookTypes(j).Z < .BFH.LoBndZ(j) Then
                                If _lookTypes(j).Z < .BE.LoBndZ(j) Then
                                    Message = StringTable.ReadString(1119819)
                                    BoundaryFlags(j) = _CrossType.CrossEfficacy
                                ElseIf _lookTypes(j).Z > .BFE.HiBndZ(j) Then
                                    Message = StringTable.ReadString(1119866)
                                    BoundaryFlags(j) = _CrossType.CrossFutility
                                End If
                            ElseIf _lookTypes(j).Z > .BFE.HiBndZ(j) Then
                                If _lookTypes(j).Z > .BH.HiBndZ(j) Then
                                    Message = StringTable.ReadString(1119950)
                                    BoundaryFlags(j) = _CrossType.CrossEfficacy
                                End If
                            ElseIf _lookTypes(j).Z > .BH.HiBndZ(j) Then
                                Message = StringTable.ReadString(1119716)
                                BoundaryFlags(j) = _CrossType.CrossEfficacy
                            ElseIf _lookTypes(j).Z < .BE.LoBndZ(j) Then
                                Message = StringTable.ReadString(1119679)
                                BoundaryFlags(j) = _CrossType.CrossEfficacy
                            End If
                        End If
                    End With
                Case 7 'User-Defined Two-Sided Test (one-sided tests not possible to
                    'user-define test statistic to be low in both efficacy and futility boundary)
                    With _lookTypes(ThisSum)
                        Message = StringTable.ReadString(1119611)
                        If _lookTypes(j).Z = -1.7E+308 Then
                            Message = ""
                        ElseIf _lookTypes(0).AlternativeHypo = 2 Then
                            ' Crossing BE.HiBndZ sets no flag and no new message. Because it is
                            ' the first test, it also stops the futility check from running for
                            ' that Z.
                            If _lookTypes(j).Z > .BE.HiBndZ(j) Then
                            ElseIf _lookTypes(j).Z < .BFE.LoBndZ(j) Then
                                Message = StringTable.ReadString(1119786)
                                BoundaryFlags(j) = _CrossType.CrossFutility
                            End If
                        Else
                            If _lookTypes(j).Z < .BE.LoBndZ(j) Then
                            ElseIf _lookTypes(j).Z > .BFE.HiBndZ(j) Then
                                Message = StringTable.ReadString(1119786)
                                BoundaryFlags(j) = _CrossType.CrossFutility
                            End If
                        End If
                    End With
                ' Designs 8 and 9 only ever flag futility; the remaining branches test boundaries
                ' but have empty bodies, so other crossings leave BoundaryFlags untouched.
                Case 8, 9 'Two-Sided Wang-Tsiatis Design, Three-Sided Wang-Tsiatis Design
                    If _lookTypes(0).GSDesign = 8 Then
                        _lookTypes(0).AlternativeHypo = 2
                    Else
                    End If
                    With _lookTypes(ThisSum)
                        Message = StringTable.ReadString(1119611)
                        If _lookTypes(j).Z = -1.7E+308 Then
                            Message = ""
                        ElseIf _lookTypes(0).AlternativeHypo = 2 Then
                            If _lookTypes(j).Z > .BFH.HiBndZ(j) Then
                                ' Futility is flagged only when Z is above BFH.HiBndZ, not above
                                ' BE.HiBndZ, and below BFE.LoBndZ.
                                If _lookTypes(j).Z > .BE.HiBndZ(j) Then
                                ElseIf _lookTypes(j).Z < .BFE.LoBndZ(j) Then
                                    Message = StringTable.ReadString(1119866)
                                    BoundaryFlags(j) = _CrossType.CrossFutility
                                End If
                            ElseIf _lookTypes(j).Z < .BFE.LoBndZ(j) Then
                                If _lookTypes(j).Z < .BH.LoBndZ(j) Then
                                End If
                            Else
                                If _lookTypes(j).Z < .BH.LoBndZ(j) Then
                                ElseIf _lookTypes(j).Z > .BE.HiBndZ(j) Then
                                End If
                            End If
                        Else 'Lower Tailed Test
                            If _lookTypes(j).Z < .BFH.LoBndZ(j) Then
                                ' In the lower-tailed mirror, futility needs Z below BFH.LoBndZ,
                                ' not below BE.LoBndZ, and above BFE.HiBndZ.
                                If _lookTypes(j).Z < .BE.LoBndZ(j) Then
                                ElseIf _lookTypes(j).Z > .BFE.HiBndZ(j) Then
                                    Message = StringTable.ReadString(1119866)
                                    BoundaryFlags(j) = _CrossType.CrossFutility
                                End If
                            ElseIf _lookTypes(j).Z > .BFE.HiBndZ(j) Then
                                If _lookTypes(j).Z > .BH.HiBndZ(j) Then
                                End If
                            Else
                                If _lookTypes(j).Z > .BH.HiBndZ(j) Then
                                ElseIf _lookTypes(j).Z < .BE.LoBndZ(j) Then
                                End If
                            End If
                        End If
                    End With
            End Select
        Next j

    End Sub
#End Region


End Class
End Namespace
