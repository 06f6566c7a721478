' Flags, for each look, whether its observed Z statistic lies beyond the boundaries stored on one
' chosen look, writing a code into CrossedBoundaries. CheckBoundaries reads the design number and
' the tested side from Looks(0). It compares each Looks(i).Z against the BE, BH, BFE and BFH
' boundary arrays of Looks(Look) at index i. It writes 1 or 2, the values of the nested _CrossType
' enum. Designs 2, 5 and 8 overwrite Looks(0).AlternativeHypo with 2, so that setting outlasts the
' call.
Imports NevronSDK = Nevron.Chart.WinForm
Imports System.Math
Imports System.Runtime.InteropServices

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZNI
#Region " ADDED PARTIAL VARIABLES DECLARATION "
#End Region

    ''' <summary>
    ''' Look selects whose boundary sets serve as thresholds for every look i from 1 to LookCount. A
    ''' look whose Z crosses nothing keeps whatever code CrossedBoundaries(i) already held, since
    ''' nothing here resets it.
    ''' </summary>
    Private Sub CheckBoundaries(ByVal Look As Integer)
        ' Entry 0 of the chosen look's cumulative lower spending is zeroed; the loop below starts
        ' at index 1.
        Looks(Look).BE.LoSpentCum(0) = 0
        For i = 1 To LookCount
            ' In every case below, AlternativeHypo = 2 tests the upper side (Z above HiBndZ), and
            ' any other value tests the lower side (Z below LoBndZ).
            Select Case Looks(0).GSDesign
                Case 1
                    With Looks(Look)
                        ' Z equal to -1.7E+308 marks a look without a statistic. Continue For
                        ' skips it before any comparison, so its code is left as it was.
                        Dim CrossText As String = Reporting.StringTable.ReadString(1119611) : If Looks(i).Z = -1.7E+308 Then CrossText = "" : Continue For
                        If Looks(0).AlternativeHypo = 2 Then
                            If Looks(i).Z > .BE.HiBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119628) : CrossedBoundaries(i) = 1
                        Else
                            If Looks(i).Z < .BE.LoBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119628) : CrossedBoundaries(i) = 1
                        End If
                    End With
                Case 2, 3
                    With Looks(Look)
                        ' Design 2 forces the upper side by writing into Looks(0), so here only
                        ' design 3 can test the lower side. Crossing either BE or the opposite BH
                        ' bound yields code 1.
                        If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2
                        Dim CrossText As String = Reporting.StringTable.ReadString(1119611) : If Looks(i).Z = -1.7E+308 Then CrossText = "" : Continue For
                        If Looks(0).AlternativeHypo = 2 Then
                            If Looks(i).Z > .BE.HiBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119679) : CrossedBoundaries(i) = 1 _
                                Else If Looks(i).Z < .BH.LoBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119716) : CrossedBoundaries(i) = 1
                        Else
                            If Looks(i).Z < .BE.LoBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119679) : CrossedBoundaries(i) = 1 _
                                Else If Looks(i).Z > .BH.HiBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119716) : CrossedBoundaries(i) = 1
                        End If
                    End With
                Case 4
                    With Looks(Look)
                        Dim CrossText As String = Reporting.StringTable.ReadString(1119611) : If Looks(i).Z = -1.7E+308 Then CrossText = "" : Continue For
                        If Looks(0).AlternativeHypo = 2 Then
                            ' Crossing BE gives code 1, and crossing BFE on the opposite side
                            ' gives 2. For example, with BE HiBndZ 2.3 and BFE LoBndZ -0.2: Z =
                            ' 2.5 gives 1, Z = -0.5 gives 2, and Z = 1.0 leaves the code
                            ' unchanged.
                            If Looks(i).Z > .BE.HiBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119753) : CrossedBoundaries(i) = 1 _
                                Else If Looks(i).Z < .BFE.LoBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119786) : CrossedBoundaries(i) = 2
                        Else
                            If Looks(i).Z < .BE.LoBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119753) : CrossedBoundaries(i) = 1 _
                                Else If Looks(i).Z > .BFE.HiBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119786) : CrossedBoundaries(i) = 2
                        End If
                    End With
                Case 5, 6
                    With Looks(Look)
                        ' Design 5 forces the upper side; design 6 keeps whatever side Looks(0)
                        ' holds.
                        If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2
                        Dim CrossText As String = Reporting.StringTable.ReadString(1119611) : If Looks(i).Z = -1.7E+308 Then CrossText = "" : Continue For
                        If Looks(0).AlternativeHypo = 2 Then
                            ' BFH's high bound picks the branch. Above it, BE above gives 1, else
                            ' BFE below gives 2. Otherwise, below BFE's low bound only BH below is
                            ' checked, giving 1. In the remaining middle range, BH below or BE
                            ' above gives 1.
                            If Looks(i).Z > .BFH.HiBndZ(i) Then
                                If Looks(i).Z > .BE.HiBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119819) : CrossedBoundaries(i) = 1 _
                                    Else If Looks(i).Z < .BFE.LoBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119866) : CrossedBoundaries(i) = 2
                            ElseIf Looks(i).Z < .BFE.LoBndZ(i) Then
                                If Looks(i).Z < .BH.LoBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119950) : CrossedBoundaries(i) = 1
                            Else
                                If Looks(i).Z < .BH.LoBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119716) : CrossedBoundaries(i) = 1 _
                                    Else If Looks(i).Z > .BE.HiBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119679) : CrossedBoundaries(i) = 1
                            End If
                        Else
                            ' Same routing with the sides mirrored: BFH's low bound picks the
                            ' first branch and BFE's high bound the second.
                            If Looks(i).Z < .BFH.LoBndZ(i) Then
                                If Looks(i).Z < .BE.LoBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119819) : CrossedBoundaries(i) = 1 _
                                    Else If Looks(i).Z > .BFE.HiBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119866) : CrossedBoundaries(i) = 2
                            ElseIf Looks(i).Z > .BFE.HiBndZ(i) Then
                                If Looks(i).Z > .BH.HiBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119950) : CrossedBoundaries(i) = 1
                            Else
                                If Looks(i).Z > .BH.HiBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119716) : CrossedBoundaries(i) = 1 _
                                    Else If Looks(i).Z < .BE.LoBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119679) : CrossedBoundaries(i) = 1
                            End If
                        End If
                    End With
                Case 7
                    With Looks(Look)
                        Dim CrossText As String = Reporting.StringTable.ReadString(1119611) : If Looks(i).Z = -1.7E+308 Then CrossText = "" : Continue For
                        If Looks(0).AlternativeHypo = 2 Then
                            ' Exit Select leaves the Select, not the loop, so a Z beyond BE
                            ' records nothing and the loop moves to the next look. Only a crossing
                            ' of BFE on the opposite side writes a code, 2.
                            If Looks(i).Z > .BE.HiBndZ(i) Then Exit Select _
                                Else If Looks(i).Z < .BFE.LoBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119786) : CrossedBoundaries(i) = 2
                        Else
                            If Looks(i).Z < .BE.LoBndZ(i) Then Exit Select _
                                Else If Looks(i).Z > .BFE.HiBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119786) : CrossedBoundaries(i) = 2
                        End If
                    End With
                Case 8, 9
                    With Looks(Look)
                        ' Design 8 forces the upper side; design 9 keeps the side held in
                        ' Looks(0).
                        If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2
                        Dim CrossText As String = Reporting.StringTable.ReadString(1119611) : If Looks(i).Z = -1.7E+308 Then CrossText = "" : Continue For
                        If Looks(0).AlternativeHypo = 2 Then
                            ' Only a Z beyond BFH's bound is examined; within it no code is
                            ' written. A Z beyond BE exits the Select as in design 7, so 2 is the
                            ' only code these designs record.
                            If Looks(i).Z > .BFH.HiBndZ(i) Then
                                If Looks(i).Z > .BE.HiBndZ(i) Then Exit Select _
                                    Else If Looks(i).Z < .BFE.LoBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119866) : CrossedBoundaries(i) = 2
                            End If
                        Else
                            If Looks(i).Z < .BFH.LoBndZ(i) Then
                                If Looks(i).Z < .BE.LoBndZ(i) Then Exit Select _
                                    Else If Looks(i).Z > .BFE.HiBndZ(i) Then CrossText = Reporting.StringTable.ReadString(1119866) : CrossedBoundaries(i) = 2
                            End If
                        End If
                    End With
            End Select
        Next i
    End Sub


#Region " NESTED ENUMERATION "
    ''' <summary>
    ''' Names the codes written into CrossedBoundaries: 1 for BE or BH crossings, 2 for BFE
    ''' crossings.
    ''' </summary>
    Public Enum _CrossType As Integer
        NoCross = 0
        CrossEfficacy = 1
        CrossFutility = 2
    End Enum
#End Region

End Class
End Namespace
