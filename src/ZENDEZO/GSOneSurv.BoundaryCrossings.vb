' Marks which looks of one simulated trial crossed a boundary, and gives helpers for alpha
' spending and result text. MarkBoundaryCrossings reads the design code and hypothesis side from
' Looks(0). It compares each look's Z from Looks(i) with boundary sets stored on Looks(SimNum),
' and writes a code of 1 or 2 into StageMap(i). For design codes 2, 5 and 8 it also overwrites
' Looks(0).AlternativeHypo with 2, which later callers will see. ComputeSpentAlpha scales an alpha
' amount by how far CritBound times Info has moved toward z. BuildResultText turns a crossing code
' into a message through the shared BoundaryText field.
#Region "Imports"
Imports Reporting
Imports Reporting.GroupSequentialModule


#End Region

Namespace ZENDEZO

Partial Public NotInheritable Class GSOneSurv

#Region "Variables"

#End Region

#Region "SimDesign Procedures"
    ''' <summary>
    ''' Walks looks 1 to LastIndex and tests each Z against the efficacy (BE), futility (BFE, BFH)
    ''' and BH bounds chosen by the design code. In each branch the first test that matches wins.
    ''' StageMap(i) is only ever assigned 1 or 2 here and is never cleared, so a look with no
    ''' crossing keeps whatever value it already had.
    ''' </summary>
    Private Sub MarkBoundaryCrossings(ByVal SimNum As Integer)

        Dim ZStr As String
        Dim i As Integer


        'Initialize outcome statistics and accumulators.
        Looks(SimNum).BE.LoSpentCum(0) = 0
        ' Index 0 of Looks holds design settings rather than a look, so scanning starts at 1.
        For i = 1 To LastIndex
            ' The design code is re-read for every look. Once case 2, 5 or 8 has forced
            ' AlternativeHypo to 2, every later look sees that side too.
            Select Case Looks(0).GSDesign


                'Group Sequential Design
                '---------------------------------------------------------------------
                Case 1

                    'Efficacy: (Two-sided, Lower-sided or Upper-sided)
                    'Futility: (Two-sided, Lower-sided or Upper-sided)
                    ZStr = StringTable.ReadString(1119611)
                    ' -1.7E+308 marks a look with no Z value; such looks are skipped and their
                    ' StageMap entry is left untouched.
                    If Looks(i).Z <> -1.7E+308 Then
                        ' Side code 2 tests the upper bound; any other side code tests the lower
                        ' bound.
                        If Looks(0).AlternativeHypo = 2 Then
                            ' With Z = 2.5 and HiBndZ(i) = 2.0 the look is marked 1; with Z = 1.9
                            ' nothing is written.
                            If Looks(i).Z > Looks(SimNum).BE.HiBndZ(i) Then
                                ZStr = StringTable.ReadString(1119628)
                                StageMap(i) = 1
                            End If
                        Else
                            If Looks(i).Z < Looks(SimNum).BE.LoBndZ(i) Then
                                ZStr = StringTable.ReadString(1119628)
                                StageMap(i) = 1
                            End If
                        End If
                    Else
                        ZStr = ""
                    End If


                'Group Sequential Non-inferiority and Equivalence Design
                '---------------------------------------------------------------------
                Case 2, 3

                    'Efficacy: (Two-sided, Lower-sided or Upper-sided)
                    'Futility: (Two-sided, Lower-sided or Upper-sided)
                    If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2
                    ' Design 2 has just had its side forced to 2, so only design 3 can reach the
                    ' lower-bound branch below.
                    ZStr = StringTable.ReadString(1119611)
                    If Looks(i).Z <> -1.7E+308 Then
                        If Looks(0).AlternativeHypo = 2 Then
                            ' BE is tested before BH, so a Z beyond both bounds is reported with
                            ' the BE message. Both outcomes store code 1.
                            If Looks(i).Z > Looks(SimNum).BE.HiBndZ(i) Then
                                ZStr = StringTable.ReadString(1119679)
                                StageMap(i) = 1
                            ElseIf Looks(i).Z < Looks(SimNum).BH.LoBndZ(i) Then
                                ZStr = StringTable.ReadString(1119716)
                                StageMap(i) = 1
                            End If
                        Else
                            If Looks(i).Z < Looks(SimNum).BE.LoBndZ(i) Then

                                ZStr = StringTable.ReadString(1119679)
                                StageMap(i) = 1
                            ElseIf Looks(i).Z > Looks(SimNum).BH.HiBndZ(i) Then
                                ZStr = StringTable.ReadString(1119716)
                                StageMap(i) = 1
                            End If
                        End If
                    Else
                        ZStr = ""
                    End If


                'Binding Group Sequential Design
                '---------------------------------------------------------------------
                Case 4

                    'Efficacy: (Two-sided, Lower-sided or Upper-sided)
                    'Futility is binding
                    ZStr = StringTable.ReadString(1119611)
                    If Looks(i).Z <> -1.7E+308 Then
                        If Looks(0).AlternativeHypo = 2 Then
                            ' In the binding design an efficacy crossing stores 1 and a futility
                            ' crossing on BFE stores 2. Efficacy is checked first, so it wins if
                            ' both bounds are passed.
                            If Looks(i).Z > Looks(SimNum).BE.HiBndZ(i) Then
                                ZStr = StringTable.ReadString(1119753)
                                StageMap(i) = 1
                            ElseIf Looks(i).Z < Looks(SimNum).BFE.LoBndZ(i) Then
                                ZStr = StringTable.ReadString(1119786)
                                StageMap(i) = 2
                            End If
                        Else
                            If Looks(i).Z < Looks(SimNum).BE.LoBndZ(i) Then
                                ZStr = StringTable.ReadString(1119753)
                                StageMap(i) = 1
                            ElseIf Looks(i).Z > Looks(SimNum).BFE.HiBndZ(i) Then
                                ZStr = StringTable.ReadString(1119786)
                                StageMap(i) = 2
                            End If
                        End If
                    Else
                        ZStr = ""
                    End If


                'Binding Group Sequential Non-inferiority or Equivalence Design
                '---------------------------------------------------------------------
                Case 5, 6

                    'Efficacy: (Two-sided, Lower-sided or Upper-sided)
                    'Futility is binding
                    If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2
                    ZStr = StringTable.ReadString(1119611)
                    If Looks(i).Z <> -1.7E+308 Then
                        If Looks(0).AlternativeHypo = 2 Then
                            ' Above the BFH upper bound, only a BE efficacy crossing (code 1) or a
                            ' BFE futility crossing (code 2) is possible. For example, Z = 3.0
                            ' with BFH.HiBndZ = 1.0 and BE.HiBndZ = 2.5 gives 1.
                            If Looks(i).Z > Looks(SimNum).BFH.HiBndZ(i) Then
                                If Looks(i).Z > Looks(SimNum).BE.HiBndZ(i) Then
                                    ZStr = StringTable.ReadString(1119819)
                                    StageMap(i) = 1
                                ElseIf Looks(i).Z < Looks(SimNum).BFE.LoBndZ(i) Then
                                    ZStr = StringTable.ReadString(1119866)
                                    StageMap(i) = 2
                                End If
                            ElseIf Looks(i).Z < Looks(SimNum).BFE.LoBndZ(i) Then
                                If Looks(i).Z < Looks(SimNum).BH.LoBndZ(i) Then
                                    ZStr = StringTable.ReadString(1119950)
                                    StageMap(i) = 1
                                End If
                            Else
                                If Looks(i).Z < Looks(SimNum).BH.LoBndZ(i) Then
                                    ZStr = StringTable.ReadString(1119716)
                                    StageMap(i) = 1
                                ElseIf Looks(i).Z > Looks(SimNum).BE.HiBndZ(i) Then
                                    ZStr = StringTable.ReadString(1119679)
                                    StageMap(i) = 1
                                End If
                            End If
                        Else
                            ' Mirror of the two-sided logic for a lower-sided test: BFH and BFE
                            ' use their opposite-side bounds, and every comparison is reversed.
                            If Looks(i).Z < Looks(SimNum).BFH.LoBndZ(i) Then
                                If Looks(i).Z < Looks(SimNum).BE.LoBndZ(i) Then
                                    ZStr = StringTable.ReadString(1119819)
                                    StageMap(i) = 1
                                ElseIf Looks(i).Z > Looks(SimNum).BFE.HiBndZ(i) Then
                                    ZStr = StringTable.ReadString(1119866)
                                    StageMap(i) = 2
                                End If
                            Else
                                If Looks(i).Z > Looks(SimNum).BFE.HiBndZ(i) Then
                                    If Looks(i).Z > Looks(SimNum).BH.HiBndZ(i) Then
                                        ZStr = StringTable.ReadString(1119950)
                                        StageMap(i) = 1
                                    End If
                                Else
                                    If Looks(i).Z > Looks(SimNum).BH.HiBndZ(i) Then
                                        ZStr = StringTable.ReadString(1119716)
                                        StageMap(i) = 1
                                    ElseIf Looks(i).Z < Looks(SimNum).BE.LoBndZ(i) Then
                                        ZStr = StringTable.ReadString(1119679)
                                        StageMap(i) = 1
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ZStr = ""
                    End If


                'Lower-sided Binding Group Sequential Design
                '---------------------------------------------------------------------
                Case 7

                    'Efficacy: (Two-sided, Lower-sided or Upper-sided)
                    'Futility is binding
                    ZStr = StringTable.ReadString(1119611)
                    If Looks(i).Z <> -1.7E+308 Then
                        If Looks(0).AlternativeHypo = 2 Then
                            ' An efficacy crossing only stops the ElseIf chain here: no message is
                            ' set and StageMap is not written. Only a futility crossing on BFE
                            ' records code 2.
                            If Looks(i).Z > Looks(SimNum).BE.HiBndZ(i) Then
                            ElseIf Looks(i).Z < Looks(SimNum).BFE.LoBndZ(i) Then
                                ZStr = StringTable.ReadString(1119786)
                                StageMap(i) = 2
                            End If
                        Else
                            If Looks(i).Z < Looks(SimNum).BE.LoBndZ(i) Then
                            ElseIf Looks(i).Z > Looks(SimNum).BFE.HiBndZ(i) Then
                                ZStr = StringTable.ReadString(1119786)
                                StageMap(i) = 2
                            End If
                        End If
                    Else
                        ZStr = ""
                    End If


                'Lower-sided Binding Group Sequential Non-inferiority or Equivalence Design
                '---------------------------------------------------------------------
                Case 8, 9

                    'Efficacy: (Two-sided, Lower-sided or Upper-sided)
                    'Futility is binding
                    If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2
                    ZStr = StringTable.ReadString(1119611)
                    If Looks(i).Z <> -1.7E+308 Then
                        If Looks(0).AlternativeHypo = 2 Then
                            ' As in case 5/6, the efficacy branch inside the BFH test writes
                            ' nothing. A look is marked only with futility code 2, and only when Z
                            ' lies beyond both BFH and BFE.
                            If Looks(i).Z > Looks(SimNum).BFH.HiBndZ(i) Then
                                If Looks(i).Z > Looks(SimNum).BE.HiBndZ(i) Then
                                ElseIf Looks(i).Z < Looks(SimNum).BFE.LoBndZ(i) Then
                                    ZStr = StringTable.ReadString(1119866)
                                    StageMap(i) = 2
                                End If
                            End If
                        Else
                            If Looks(i).Z < Looks(SimNum).BFH.LoBndZ(i) Then
                                If Looks(i).Z < Looks(SimNum).BE.LoBndZ(i) Then
                                ElseIf Looks(i).Z > Looks(SimNum).BFE.HiBndZ(i) Then
                                    ZStr = StringTable.ReadString(1119866)
                                    StageMap(i) = 2
                                End If
                            End If
                        End If
                    Else
                        ZStr = ""
                    End If


            End Select

        Next i


    End Sub

    ''' <summary>
    ''' Returns the share of UsedAlpha spent when the information level CritBound times Info is
    ''' compared with the horizon z. If the progress is at or past z, all of UsedAlpha is returned.
    ''' None of the ByRef arguments is written here.
    ''' </summary>
    Private Function ComputeSpentAlpha(ByVal UsedAlpha As Double, _
                             ByRef CritBound As Double, ByRef z As Double, _
                             ByRef Info As Double, ByRef M As Integer, _
                             ByRef Lam As Double, ByRef alpha As Double) As Double

        Dim ZValue, ZSqrt, Pd As Double

        ' LambdaDiv is the current point on the information scale that the spending curve is
        ' evaluated at.
        Dim LambdaDiv As Double = CritBound * Info

        ' M = 0 takes the decay rate from PlotFrameLayout.SolveDecayRate using z and alpha; any
        ' other M uses the supplied Lam unchanged.
        If M = 0 Then
            Pd = PlotFrameLayout.SolveDecayRate(z, alpha)
        Else
            Pd = Lam
        End If

        ' Reaching or passing z caps the result at UsedAlpha, so this function never returns more
        ' than UsedAlpha for LambdaDiv >= z.
        If LambdaDiv >= z Then
            ComputeSpentAlpha = UsedAlpha
        Else
            ' A zero rate gives linear spending. UsedAlpha = 0.05, z = 1 and LambdaDiv = 0.5 give
            ' 0.025.
            If Pd = 0.0 Then
                ComputeSpentAlpha = 1.0 / z * LambdaDiv * UsedAlpha
            Else
                ' Nonzero rate gives exponential spending: (1 - e^(-Pd*LambdaDiv)) / (1 -
                ' e^(-Pd*z)) times UsedAlpha. With Pd = 1, LambdaDiv = 0.5, z = 1 and UsedAlpha =
                ' 0.05, this is 0.3935 / 0.6321 × 0.05 ≈ 0.0311.
                ZSqrt = 1.0 - Math.Exp(-Pd * LambdaDiv)

                ' When LambdaDiv is exactly 0 the denominator is replaced by the -1.7E+308
                ' sentinel, and the function returns that sentinel instead of a spent amount.
                If LambdaDiv <> 0 Then
                    ZValue = 1.0 - Math.Exp(-Pd * z)
                Else
                    ZValue = -1.7E+308
                End If
                If ZValue <> -1.7E+308 Then
                    ComputeSpentAlpha = ZSqrt / ZValue * UsedAlpha
                Else
                    ComputeSpentAlpha = -1.7E+308
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Maps a crossing code from 0 to 11 to message text, stores it in the class field BoundaryText
    ''' and returns it. A code outside 0 to 11 leaves BoundaryText unchanged, so the previous
    ''' message is returned.
    ''' </summary>
    Private Function BuildResultText(ByVal Cross As Integer, ByVal alpha As Double, ByVal Beta As Double) As String
        Select Case Cross
            Case 0
                BoundaryText = StringTable.ReadString(938444)
            Case 1
                BoundaryText = StringTable.ReadString(1017703)
            Case 2
                BoundaryText = StringTable.ReadString(1133183)
            Case 3
                BoundaryText = StringTable.ReadString(1133222)
            Case 4
                BoundaryText = StringTable.ReadString(1133255)
            Case 5
                BoundaryText = StringTable.ReadString(1133284)
            Case 6
                BoundaryText = StringTable.ReadString(1133331)
            Case 7
                BoundaryText = StringTable.ReadString(1133404)
            Case 8
                BoundaryText = StringTable.ReadString(1133485)
            Case 9
                BoundaryText = StringTable.ReadString(1133558)
            Case 10
                BoundaryText = StringTable.ReadString(1133631)
            Case 11
                ' Only code 11 builds its text from parts, placing alpha and Beta between fixed
                ' fragments. CStr formats the numbers with the current culture.
                BoundaryText = StringTable.ReadString(1133696) & CStr(alpha) & StringTable.ReadString(1133763) & CStr(Beta) & StringTable.ReadString(37224)
        End Select
        BuildResultText = BoundaryText
    End Function

#End Region

    ''' <summary>
    ''' Holds the same numbers, 1 and 2, that MarkBoundaryCrossings writes into StageMap, with 0 for
    ''' no crossing.
    ''' </summary>
    Public Enum _CrossType As Integer
        NoCross = 0
        CrossEfficacy = 1
        CrossFutility = 2
    End Enum

End Class

End Namespace
