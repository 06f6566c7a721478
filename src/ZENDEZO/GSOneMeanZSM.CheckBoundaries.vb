' Classifies each look of a group sequential design against precomputed Z boundaries and records
' whether its statistic crossed an efficacy or a futility bound. CheckBoundaries takes the index i
' of the look whose boundary sets (BE, BH, BFE, BFH) are used, then walks looks 1 to LastIndex,
' comparing each look's Z with those bounds. The design code in Looks(0).GSDesign picks which
' bounds are tested and in what order. Looks(0).AlternativeHypo picks the side: 2 tests upper
' bounds, any other value tests lower bounds. Results go into the shared BoundaryCrossings array
' as the codes listed in _CrossType.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZSM

    Private Sub CheckBoundaries(ByVal i As Integer)
        Dim J As Integer
        Dim Reject As String

        ' Only the first cumulative entry of look i's LoSpentCum is reset; every other entry is
        ' left as it was.
        Looks(i).BE.LoSpentCum(0) = 0.0#
        ' Index 0 holds the design settings (GSDesign, AlternativeHypo) and is never classified,
        ' so the loop starts at look 1. Every look is checked against the bounds of look i, not
        ' against its own.
        For J = 1 To LastIndex
            ' The design code is read again on each pass. Some cases rewrite AlternativeHypo on
            ' Looks(0) but never GSDesign, so every look takes the same branch.
            Select Case Looks(0).GSDesign
                ' Equal power records only efficacy crossings. Example: AlternativeHypo 2,
                ' BE.HiBndZ(3) = 2.5 and Looks(3).Z = 2.8 give BoundaryCrossings(3) = 1. A Z of
                ' 2.4 leaves the entry unchanged.
                Case 1 'Equal Power'
                    Reject = StringTable.ReadString(1119611)
                    ' A Z equal to this extreme negative value is treated as a marker, and the
                    ' look is left unclassified in every design.
                    If Looks(J).Z = -1.7E+308 Then
                        Reject = ""
                    ElseIf Looks(0).AlternativeHypo = 2 Then
                        If Looks(J).Z > Looks(i).BE.HiBndZ(J) Then
                            Reject = StringTable.ReadString(1119628)
                            BoundaryCrossings(J) = 1
                        End If
                    Else
                        If Looks(J).Z < Looks(i).BE.LoBndZ(J) Then
                            Reject = StringTable.ReadString(1119628)
                            BoundaryCrossings(J) = 1
                        End If
                    End If
                ' Pocock and O'Brien-Fleming test the efficacy side against BE and the opposite
                ' side against BH. Both outcomes store code 1.
                Case 2, 3 'Pocock, O''Brien-Fleming'
                    ' For design 2 this permanently sets AlternativeHypo to 2 on the shared
                    ' Looks(0). Later iterations and later callers then see the upper-bound
                    ' direction.
                    If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2
                    Reject = StringTable.ReadString(1119611)
                    If Looks(J).Z = -1.7E+308 Then
                        Reject = ""
                    ElseIf Looks(0).AlternativeHypo = 2 Then
                        If Looks(J).Z > Looks(i).BE.HiBndZ(J) Then
                            Reject = StringTable.ReadString(1119679)
                            BoundaryCrossings(J) = 1
                        ElseIf Looks(J).Z < Looks(i).BH.LoBndZ(J) Then
                            Reject = StringTable.ReadString(1119716)
                            BoundaryCrossings(J) = 1
                        End If
                    Else
                        If Looks(J).Z < Looks(i).BE.LoBndZ(J) Then
                            Reject = StringTable.ReadString(1119679)
                            BoundaryCrossings(J) = 1
                        ElseIf Looks(J).Z > Looks(i).BH.HiBndZ(J) Then
                            Reject = StringTable.ReadString(1119716)
                            BoundaryCrossings(J) = 1
                        End If
                    End If
                ' Haybittle-Peto separates the two outcomes. Passing the BE bound stores 1.
                ' Passing the BFE bound on the opposite side stores 2.
                Case 4 'Haybittle-Peto'
                    Reject = StringTable.ReadString(1119611)
                    If Looks(J).Z = -1.7E+308 Then
                        Reject = ""
                    ElseIf Looks(0).AlternativeHypo = 2 Then
                        If Looks(J).Z > Looks(i).BE.HiBndZ(J) Then
                            Reject = StringTable.ReadString(1119753)
                            BoundaryCrossings(J) = 1
                        ElseIf Looks(J).Z < Looks(i).BFE.LoBndZ(J) Then
                            Reject = StringTable.ReadString(1119786)
                            BoundaryCrossings(J) = 2
                        End If
                    Else
                        If Looks(J).Z < Looks(i).BE.LoBndZ(J) Then
                            Reject = StringTable.ReadString(1119753)
                            BoundaryCrossings(J) = 1
                        ElseIf Looks(J).Z > Looks(i).BFE.HiBndZ(J) Then
                            Reject = StringTable.ReadString(1119786)
                            BoundaryCrossings(J) = 2
                        End If
                    End If
                Case 5, 6 'Wang-Tsiatis Constant, Wang-Tsiatis Power'
                    ' Design 5 forces the upper direction in the same lasting way that design 2
                    ' does.
                    If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2
                    Reject = StringTable.ReadString(1119611)
                    If Looks(J).Z = -1.7E+308 Then
                        Reject = ""
                    ElseIf Looks(0).AlternativeHypo = 2 Then
                        'This scheme is efficacy and futility'
                        If Looks(J).Z > Looks(i).BFH.HiBndZ(J) Then
                            If Looks(J).Z > Looks(i).BE.HiBndZ(J) Then
                                Reject = StringTable.ReadString(1119819)
                                BoundaryCrossings(J) = 1
                            ElseIf Looks(J).Z < Looks(i).BFE.LoBndZ(J) Then
                                Reject = StringTable.ReadString(1119866)
                                BoundaryCrossings(J) = 2
                            End If
                        ElseIf Looks(J).Z < Looks(i).BFE.LoBndZ(J) Then
                            ' This branch is reached when Z is within the BFH bound but past the
                            ' BFE bound. It records code 1 only if Z is also past the BH bound.
                            If Looks(J).Z < Looks(i).BH.LoBndZ(J) Then
                                Reject = StringTable.ReadString(1119950)
                                BoundaryCrossings(J) = 1
                            End If
                        ElseIf Looks(J).Z < Looks(i).BH.LoBndZ(J) Then
                            ' The last two tests run only when neither the BFH nor the BFE bound
                            ' was passed. The first match wins.
                            Reject = StringTable.ReadString(1119716)
                            BoundaryCrossings(J) = 1
                        ElseIf Looks(J).Z > Looks(i).BE.HiBndZ(J) Then
                            Reject = StringTable.ReadString(1119679)
                            BoundaryCrossings(J) = 1
                        End If
                    Else
                        'This scheme is efficacy and futility'
                        If Looks(J).Z < Looks(i).BFH.LoBndZ(J) Then
                            If Looks(J).Z < Looks(i).BE.LoBndZ(J) Then
                                Reject = StringTable.ReadString(1119819)
                                BoundaryCrossings(J) = 1
                            ElseIf Looks(J).Z > Looks(i).BFE.HiBndZ(J) Then
                                Reject = StringTable.ReadString(1119866)
                                BoundaryCrossings(J) = 2
                            End If
                        ElseIf Looks(J).Z > Looks(i).BFE.HiBndZ(J) Then
                            If Looks(J).Z > Looks(i).BH.HiBndZ(J) Then
                                Reject = StringTable.ReadString(1119950)
                                BoundaryCrossings(J) = 1
                            End If
                        ElseIf Looks(J).Z > Looks(i).BH.HiBndZ(J) Then
                            Reject = StringTable.ReadString(1119716)
                            BoundaryCrossings(J) = 1
                        ElseIf Looks(J).Z < Looks(i).BE.LoBndZ(J) Then
                            Reject = StringTable.ReadString(1119679)
                            BoundaryCrossings(J) = 1
                        End If
                    End If
                ' Lan-DeMets records only futility. Code 2 is stored when Z has not passed the BE
                ' bound but is past the BFE bound. A Z beyond BE writes nothing here.
                Case 7 'Lan-DeMets Spending Function'
                    Reject = StringTable.ReadString(1119611)
                    If Looks(J).Z = -1.7E+308 Then
                        Reject = ""
                    ElseIf Looks(0).AlternativeHypo = 2 Then
                        ' Not (Z > Hi) also holds when Z equals the bound exactly, so a tie is
                        ' still checked for futility.
                        If Not (Looks(J).Z > Looks(i).BE.HiBndZ(J)) Then
                            If Looks(J).Z < Looks(i).BFE.LoBndZ(J) Then
                                Reject = StringTable.ReadString(1119786)
                                BoundaryCrossings(J) = 2
                            End If
                        End If
                    Else
                        If Not (Looks(J).Z < Looks(i).BE.LoBndZ(J)) Then
                            If Looks(J).Z > Looks(i).BFE.HiBndZ(J) Then
                                Reject = StringTable.ReadString(1119786)
                                BoundaryCrossings(J) = 2
                            End If
                        End If
                    End If
                ' Design 8 forces the upper direction. Of all the comparisons below, only the path
                ' Z past BFH, not past BE, and past BFE writes anything, and it writes code 2.
                Case 8, 9 'Pampallona-Tsiatis'
                    If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2
                    Reject = StringTable.ReadString(1119611)
                    If Looks(J).Z = -1.7E+308 Then
                        Reject = ""
                    ElseIf Looks(0).AlternativeHypo = 2 Then
                        ' The comparison order matches designs 5 and 6. The other branches leave
                        ' BoundaryCrossings unchanged.
                        If Looks(J).Z > Looks(i).BFH.HiBndZ(J) Then
                            If Looks(J).Z > Looks(i).BE.HiBndZ(J) Then
                            ElseIf Looks(J).Z < Looks(i).BFE.LoBndZ(J) Then
                                Reject = StringTable.ReadString(1119866)
                                BoundaryCrossings(J) = 2
                            End If
                        ElseIf Looks(J).Z < Looks(i).BFE.LoBndZ(J) Then
                            If Looks(J).Z < Looks(i).BH.LoBndZ(J) Then
                            End If
                        ElseIf Looks(J).Z < Looks(i).BH.LoBndZ(J) Then
                        ElseIf Looks(J).Z > Looks(i).BE.HiBndZ(J) Then
                        End If
                    Else
                        ' This is the lower-direction mirror, where code 2 is stored only when Z
                        ' is below BFH, not below BE, and above BFE.
                        If Looks(J).Z < Looks(i).BFH.LoBndZ(J) Then
                            If Looks(J).Z < Looks(i).BE.LoBndZ(J) Then
                            ElseIf Looks(J).Z > Looks(i).BFE.HiBndZ(J) Then
                                Reject = StringTable.ReadString(1119866)
                                BoundaryCrossings(J) = 2
                            End If
                        ElseIf Looks(J).Z > Looks(i).BFE.HiBndZ(J) Then
                            If Looks(J).Z > Looks(i).BH.HiBndZ(J) Then
                            End If
                        ElseIf Looks(J).Z > Looks(i).BH.HiBndZ(J) Then
                        ElseIf Looks(J).Z < Looks(i).BE.LoBndZ(J) Then
                        End If
                    End If
            End Select
        Next J
    End Sub


    ''' <summary>
    ''' These values match the literals that CheckBoundaries writes into BoundaryCrossings. That
    ''' method writes only 1 or 2 and never writes 0, so NoCross can only come from an entry this
    ''' method left untouched.
    ''' </summary>
    Enum _CrossType
        NoCross = 0
        CrossEfficacy = 1
        CrossFutility = 2
    End Enum
End Class
End Namespace
