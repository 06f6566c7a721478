' Classifies each look's observed Z against the boundary arrays stored on one chosen look, L1, and
' records in ZTypes whether it crosses for efficacy or futility. The single method loops over
' looks 1 through _groupCount. It reads the design code and the AlternativeHypo setting from
' _looks(0), which serves as a shared settings slot rather than a look of its own. Each design
' case picks which boundary sets on _looks(L1) to compare against (BE, BH, BFE, BFH). When
' AlternativeHypo is 2 it tests against the upper bounds (HiBndZ), and otherwise against the
' mirrored lower bounds (LoBndZ). Entries in ZTypes are only ever set here, never cleared, so a
' look that crosses nothing keeps whatever code it held before the call.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZ
	
    ''' <summary>
    ''' Stored into ZTypes as Integer, so 0, 1 and 2 are the persisted codes.
    ''' </summary>
    Public Enum _CrossType
        ''' <summary>
        ''' NoCross is never assigned by EvaluateBoundaries, so it only appears in ZTypes if
        ''' something else puts it there.
        ''' </summary>
        NoCross = 0
        CrossEfficacy = 1
        CrossFutility = 2
    End Enum
	
	'Checks whether this look would cross at a previous look
	Private Sub EvaluateBoundaries(ByVal L1 As Integer)
		' Resets the first cumulative entry of L1's efficacy boundary before any look is judged;
		' the loop itself never reads LoSpentCum.
		_looks(L1).BE.LoSpentCum(0) = 0
        ' Index 0 is skipped because it carries the design settings. Each look's own Z is compared
        ' with L1's bound at the same index j1, and nothing happens if _groupCount is below 1.
        For j1 As Integer = 1 To _groupCount
            ' GSDesign is re-read on every pass. A code outside 1 to 9 matches no Case, and every
            ' ZTypes entry is then left untouched.
            Select Case _looks(0).GSDesign
            Case 1
                With _looks(j1)
                    ' The default label is replaced only when a bound is crossed, and it is
                    ' blanked for the sentinel Z.
                    Dim str1 As String = StringTable.ReadString(1119611)
                    ' A Z of exactly -1.7E+308 gets an empty label and leaves ZTypes(j1) as it
                    ' was.
                    If (.Z = -1.7E+308) Then
                        str1 = ""
                    ElseIf (_looks(0).AlternativeHypo = 2) Then
                        ' The comparison is strict: with HiBndZ(j1) = 2.5, a Z of 2.7 is marked
                        ' CrossEfficacy, while a Z of exactly 2.5 leaves ZTypes(j1) unchanged.
                        If (.Z > _looks(L1).BE.HiBndZ(j1)) Then
                            str1 = StringTable.ReadString(1119628)
                            ZTypes(j1) = _CrossType.CrossEfficacy
                        End If
                    ElseIf (.Z < _looks(L1).BE.LoBndZ(j1)) Then
                        str1 = StringTable.ReadString(1119628)
                        ZTypes(j1) = _CrossType.CrossEfficacy
                    End If
                End With
            Case 2, 3
                With _looks(j1)
                    ' Writes to _looks(0), so design 2 leaves AlternativeHypo at 2 after this call
                    ' and for every later look in the loop. Design 3 keeps its own setting.
                    If (_looks(0).GSDesign = 2) Then _looks(0).AlternativeHypo = 2
                    Dim str2 As String = StringTable.ReadString(1119611)
                    If (.Z = -1.7E+308) Then
                        str2 = ""
                    ElseIf (_looks(0).AlternativeHypo = 2) Then
                        ' Designs 2 and 3 mark both tails as efficacy, with different labels. With
                        ' BE.HiBndZ = 2.5 and BH.LoBndZ = -2.5, a Z of 2.6 takes the first label,
                        ' -2.6 takes the second, and 0.4 crosses nothing.
                        If (.Z > _looks(L1).BE.HiBndZ(j1)) Then
                            str2 = StringTable.ReadString(1119679)
                            ZTypes(j1) = _CrossType.CrossEfficacy
                        ElseIf (.Z < _looks(L1).BH.LoBndZ(j1)) Then
                            str2 = StringTable.ReadString(1119716)
                            ZTypes(j1) = _CrossType.CrossEfficacy
                        End If
                    ElseIf (.Z < _looks(L1).BE.LoBndZ(j1)) Then
                        str2 = StringTable.ReadString(1119679)
                        ZTypes(j1) = _CrossType.CrossEfficacy
                    ElseIf (.Z > _looks(L1).BH.HiBndZ(j1)) Then
                        str2 = StringTable.ReadString(1119716)
                        ZTypes(j1) = _CrossType.CrossEfficacy
                    End If
                End With
            Case 4
                With _looks(j1)
                    Dim str3 As String = StringTable.ReadString(1119611)
                    If (.Z = -1.7E+308) Then
                        str3 = ""
                    ElseIf (_looks(0).AlternativeHypo = 2) Then
                        ' Design 4 pairs an efficacy bound with a futility bound from BFE. With
                        ' BE.HiBndZ = 2.5 and BFE.LoBndZ = 0.3, a Z of 2.7 is efficacy, 0.1 is
                        ' futility, and 1.0 is neither.
                        If (.Z > _looks(L1).BE.HiBndZ(j1)) Then
                            str3 = StringTable.ReadString(1119753)
                            ZTypes(j1) = _CrossType.CrossEfficacy
                        ElseIf (.Z < _looks(L1).BFE.LoBndZ(j1)) Then
                            str3 = StringTable.ReadString(1119786)
                            ZTypes(j1) = _CrossType.CrossFutility
                        End If
                    ElseIf (.Z < _looks(L1).BE.LoBndZ(j1)) Then
                        str3 = StringTable.ReadString(1119753)
                        ZTypes(j1) = _CrossType.CrossEfficacy
                    ElseIf (.Z > _looks(L1).BFE.HiBndZ(j1)) Then
                        str3 = StringTable.ReadString(1119786)
                        ZTypes(j1) = _CrossType.CrossFutility
                    End If
                End With
            Case 5, 6
                With _looks(j1)
                    ' As with design 2, design 5 permanently forces AlternativeHypo to 2 on
                    ' _looks(0).
                    If (_looks(0).GSDesign = 5) Then _looks(0).AlternativeHypo = 2
                    Dim str4 As String = StringTable.ReadString(1119611)
                    If (.Z = -1.7E+308) Then
                        str4 = ""
                    ElseIf (_looks(0).AlternativeHypo = 2) Then
                        ' The ElseIf chain is order dependent. A Z beyond BFH.HiBndZ is judged
                        ' only by the nested BE and BFE tests and never reaches the later BH or BE
                        ' checks.
                        If (.Z > _looks(L1).BFH.HiBndZ(j1)) Then
                            ' Inside the region beyond BFH.HiBndZ, efficacy takes precedence over
                            ' futility. With BFH.HiBndZ = 1.0, BE.HiBndZ = 2.8 and BFE.LoBndZ =
                            ' 1.2, a Z of 1.1 is futility and 3.0 is efficacy.
                            If (.Z > _looks(L1).BE.HiBndZ(j1)) Then
                                str4 = StringTable.ReadString(1119819)
                                ZTypes(j1) = _CrossType.CrossEfficacy
                            ElseIf (.Z < _looks(L1).BFE.LoBndZ(j1)) Then
                                str4 = StringTable.ReadString(1119866)
                                ZTypes(j1) = _CrossType.CrossFutility
                            End If
                        ElseIf (.Z < _looks(L1).BFE.LoBndZ(j1)) Then
                            ' Z at or below BFH.HiBndZ but under BFE.LoBndZ is recorded only if it
                            ' is also below BH.LoBndZ; otherwise the chain ends without a change.
                            If (.Z < _looks(L1).BH.LoBndZ(j1)) Then
                                str4 = StringTable.ReadString(1119950)
                                ZTypes(j1) = _CrossType.CrossEfficacy
                            End If
                        ElseIf (.Z < _looks(L1).BH.LoBndZ(j1)) Then
                            str4 = StringTable.ReadString(1119716)
                            ZTypes(j1) = _CrossType.CrossEfficacy
                        ElseIf (.Z > _looks(L1).BE.HiBndZ(j1)) Then
                            str4 = StringTable.ReadString(1119679)
                            ZTypes(j1) = _CrossType.CrossEfficacy
                        End If
                    ElseIf (.Z < _looks(L1).BFH.LoBndZ(j1)) Then
                        If (.Z < _looks(L1).BE.LoBndZ(j1)) Then
                            str4 = StringTable.ReadString(1119819)
                            ZTypes(j1) = _CrossType.CrossEfficacy
                        ElseIf (.Z > _looks(L1).BFE.HiBndZ(j1)) Then
                            str4 = StringTable.ReadString(1119866)
                            ZTypes(j1) = _CrossType.CrossFutility
                        End If
                    ElseIf (.Z > _looks(L1).BFE.HiBndZ(j1)) Then
                        If (.Z > _looks(L1).BH.HiBndZ(j1)) Then
                            str4 = StringTable.ReadString(1119950)
                            ZTypes(j1) = _CrossType.CrossEfficacy
                        End If
                    ElseIf (.Z > _looks(L1).BH.HiBndZ(j1)) Then
                        str4 = StringTable.ReadString(1119716)
                        ZTypes(j1) = _CrossType.CrossEfficacy
                    ElseIf (.Z < _looks(L1).BE.LoBndZ(j1)) Then
                        str4 = StringTable.ReadString(1119679)
                        ZTypes(j1) = _CrossType.CrossEfficacy
                    End If
                End With
            Case 7
                With _looks(j1)
                    Dim str5 As String = StringTable.ReadString(1119611)
                    If (.Z = -1.7E+308) Then
                        str5 = ""
                    ElseIf (_looks(0).AlternativeHypo = 2) Then
                        ' Design 7 records only futility. A Z exactly on the efficacy bound is
                        ' still eligible, because <= is used here.
                        If (.Z <= _looks(L1).BE.HiBndZ(j1)) Then
                            If (.Z < _looks(L1).BFE.LoBndZ(j1)) Then
                                str5 = StringTable.ReadString(1119786)
                                ZTypes(j1) = _CrossType.CrossFutility
                            End If
                        End If
                    ElseIf (.Z >= _looks(L1).BE.LoBndZ(j1)) Then
                        ' Mirror of the futility test above: Z must be at or above BE.LoBndZ and
                        ' strictly above BFE.HiBndZ.
                        If (.Z > _looks(L1).BFE.HiBndZ(j1)) Then
                            str5 = StringTable.ReadString(1119786)
                            ZTypes(j1) = _CrossType.CrossFutility
                        End If
                    End If
                End With
            Case 8, 9
                With _looks(j1)
                    ' Design 8 forces AlternativeHypo to 2 on _looks(0), the same as designs 2 and
                    ' 5.
                    If (_looks(0).GSDesign = 8) Then _looks(0).AlternativeHypo = 2
                    Dim str6 As String = StringTable.ReadString(1119611)
                    If (.Z = -1.7E+308) Then
                        str6 = ""
                    ElseIf (_looks(0).AlternativeHypo = 2) Then
                        ' For designs 8 and 9 the only assignments made are CrossFutility.
                        If (.Z > _looks(L1).BFH.HiBndZ(j1)) Then
                            ' Futility is recorded only when Z lies beyond BFH.HiBndZ, does not
                            ' exceed BE.HiBndZ, and falls below BFE.LoBndZ. All three conditions
                            ' must hold.
                            If (.Z <= _looks(L1).BE.HiBndZ(j1)) Then
                                If (.Z < _looks(L1).BFE.LoBndZ(j1)) Then
                                    str6 = StringTable.ReadString(1119866)
                                    ZTypes(j1) = _CrossType.CrossFutility
                                End If
                            End If
                        ElseIf (.Z < _looks(L1).BFE.LoBndZ(j1)) Then
                            If (.Z >= _looks(L1).BH.LoBndZ(j1)) Then
                            End If
                        ElseIf (.Z >= _looks(L1).BH.LoBndZ(j1)) Then
                            If (.Z > _looks(L1).BE.HiBndZ(j1)) Then
                            End If
                        End If
                    ElseIf (.Z < _looks(L1).BFH.LoBndZ(j1)) Then
                        ' Mirrored futility path for other AlternativeHypo values. Z must be below
                        ' BFH.LoBndZ, at or above BE.LoBndZ, and above BFE.HiBndZ.
                        If (.Z >= _looks(L1).BE.LoBndZ(j1)) Then
                            If (.Z > _looks(L1).BFE.HiBndZ(j1)) Then
                                str6 = StringTable.ReadString(1119866)
                                ZTypes(j1) = _CrossType.CrossFutility
                            End If
                        End If
                    ElseIf (.Z > _looks(L1).BFE.HiBndZ(j1)) Then
                        If (.Z <= _looks(L1).BH.HiBndZ(j1)) Then
                        End If
                    ElseIf (.Z <= _looks(L1).BH.HiBndZ(j1)) Then
                        If (.Z < _looks(L1).BE.LoBndZ(j1)) Then
                        End If
                    End If
                End With
            End Select
        Next j1
    End Sub
End Class
End Namespace
