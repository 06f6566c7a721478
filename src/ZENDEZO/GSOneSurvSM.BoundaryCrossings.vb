' Checks each interim look's test statistic against the group-sequential boundaries and records
' which looks crossed an efficacy or futility limit. It also provides two reporting helpers: one
' scales a spending fraction and one builds a design description string. MarkBoundaryCrossings
' reads the design settings from Looks(0) and the boundary sets from Looks(k). It reads each
' look's Z from Looks(1) through Looks(NumLooks) and writes its results into the shared
' BoundaryFlags array. GetDesignLabel stores its text in the shared _summaryText field before
' returning it, so that field always holds the most recent label.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvSM

#Region "Auxiliary Methods and Statistics"

    ''' <summary>
    ''' Classification stored per look in BoundaryFlags; NoCross is 0, so a look that is never
    ''' flagged keeps whatever value it already held.
    ''' </summary>
    Public Enum _CrossType
        NoCross = 0
        CrossEfficacy = 1
        CrossFutility = 2
    End Enum

    ''' <summary>
    ''' Walks looks 1 through NumLooks and compares each Z with the boundary arrays of look k (BE,
    ''' BH, BFE, BFH), indexed by look number. The GSDesign of Looks(0) selects which boundaries are
    ''' tested, and AlternativeHypo selects which side. A flag is written only when a boundary is
    ''' crossed; nothing is reset to NoCross here.
    ''' </summary>
    Private Sub MarkBoundaryCrossings(ByVal k As Integer)

        Dim i As Integer
        Dim S As String

        ' Resets the first cumulative-spent entry of look k's BE set before the looks are scanned.
        Looks(k).BE.LoSpentCum(0) = 0
        For i = 1 To NumLooks
            ' GSDesign values outside 1 to 9 match no case, so those looks are left untouched.
            Select Case Looks(0).GSDesign
                Case 1
                    S = Reporting.StringTable.ReadString(1119611)
                    ' A Z equal to -1.7E+308 is treated as having no statistic; the label is
                    ' cleared and the look is skipped without changing its flag.
                    If Looks(i).Z = -1.7E+308 Then
                        S = ""
                        GoTo NextI
                    End If

                    'Looks for Test Statistic Crossing Upper Boundary or Lower Boundary depending
                    'on Alternative Hypothesis
                    If Looks(0).AlternativeHypo = 2 Then
                        ' The comparison is strict, so a Z exactly on the boundary is not a
                        ' crossing.
                        If Looks(i).Z > Looks(k).BE.HiBndZ(i) Then
                            S = Reporting.StringTable.ReadString(1119628)
                            BoundaryFlags(i) = _CrossType.CrossEfficacy
                        End If
                    Else
                        If Looks(i).Z < Looks(k).BE.LoBndZ(i) Then
                            S = Reporting.StringTable.ReadString(1119628)
                            BoundaryFlags(i) = _CrossType.CrossEfficacy
                        End If
                    End If

                Case 2, 3

                    ' Design 2 forces AlternativeHypo to 2 on the shared Looks(0), and the change
                    ' persists after this method returns; design 3 keeps the stored side.
                    If Looks(0).GSDesign = 2 Then
                        Looks(0).AlternativeHypo = 2
                    End If

                    S = Reporting.StringTable.ReadString(1119611)
                    If Looks(i).Z = -1.7E+308 Then
                        S = ""
                        GoTo NextI
                    End If
                    ' With AlternativeHypo 2, efficacy is tested against the BE upper bound first,
                    ' and the BH lower bound is only consulted when that fails. Both outcomes set
                    ' CrossEfficacy but use different labels.
                    If Looks(0).AlternativeHypo = 2 Then
                        If Looks(i).Z > Looks(k).BE.HiBndZ(i) Then
                            S = Reporting.StringTable.ReadString(1119679)
                            BoundaryFlags(i) = _CrossType.CrossEfficacy
                        Else
                            If Looks(i).Z < Looks(k).BH.LoBndZ(i) Then
                                S = Reporting.StringTable.ReadString(1119716)
                                BoundaryFlags(i) = _CrossType.CrossEfficacy
                            End If
                        End If
                    Else
                        ' Mirror of the branch above with the sides swapped: the BE lower bound is
                        ' tested first, then the BH upper bound.
                        If Looks(i).Z < Looks(k).BE.LoBndZ(i) Then
                            S = Reporting.StringTable.ReadString(1119679)
                            BoundaryFlags(i) = _CrossType.CrossEfficacy
                        Else
                            If Looks(i).Z > Looks(k).BH.HiBndZ(i) Then
                                S = Reporting.StringTable.ReadString(1119716)
                                BoundaryFlags(i) = _CrossType.CrossEfficacy
                            End If
                        End If
                    End If

                Case 4
                    S = Reporting.StringTable.ReadString(1119611)
                    If Looks(i).Z = -1.7E+308 Then
                        S = ""
                        GoTo NextI
                    End If
                    ' Design 4 pairs efficacy (BE) with futility (BFE). Futility is checked only
                    ' when efficacy was not crossed, so a single look can never receive both
                    ' flags.
                    If Looks(0).AlternativeHypo = 2 Then
                        If Looks(i).Z > Looks(k).BE.HiBndZ(i) Then
                            S = Reporting.StringTable.ReadString(1119753)
                            BoundaryFlags(i) = _CrossType.CrossEfficacy
                        Else
                            If Looks(i).Z < Looks(k).BFE.LoBndZ(i) Then
                                S = Reporting.StringTable.ReadString(1119786)
                                BoundaryFlags(i) = _CrossType.CrossFutility
                            End If
                        End If
                    Else
                        If Looks(i).Z < Looks(k).BE.LoBndZ(i) Then
                            S = Reporting.StringTable.ReadString(1119753)
                            BoundaryFlags(i) = _CrossType.CrossEfficacy
                        Else
                            If Looks(i).Z > Looks(k).BFE.HiBndZ(i) Then
                                S = Reporting.StringTable.ReadString(1119786)
                                BoundaryFlags(i) = _CrossType.CrossFutility
                            End If
                        End If
                    End If

                Case 5, 6

                    ' Design 5 forces AlternativeHypo to 2 on Looks(0), just as designs 2 and 8
                    ' do.
                    If Looks(0).GSDesign = 5 Then
                        Looks(0).AlternativeHypo = 2
                    End If

                    S = Reporting.StringTable.ReadString(1119611)
                    If Looks(i).Z = -1.7E+308 Then
                        S = ""
                        GoTo NextI
                    End If
                    If Looks(0).AlternativeHypo = 2 Then
                        ' The BFH upper bound splits the test into two regions. Above it, the look
                        ' is tested for BE efficacy and otherwise for BFE futility. At or below
                        ' it, the BFE lower bound decides whether only the BH lower bound is
                        ' checked or the BH lower bound then the BE upper bound.
                        If Looks(i).Z > Looks(k).BFH.HiBndZ(i) Then
                            If Looks(i).Z > Looks(k).BE.HiBndZ(i) Then
                                S = Reporting.StringTable.ReadString(1119819)
                                BoundaryFlags(i) = _CrossType.CrossEfficacy
                            Else
                                If Looks(i).Z < Looks(k).BFE.LoBndZ(i) Then
                                    S = Reporting.StringTable.ReadString(1119866)
                                    BoundaryFlags(i) = _CrossType.CrossFutility
                                End If
                            End If
                        Else
                            ' When Z is below the BFE lower bound, only a BH crossing can flag the
                            ' look, and no futility flag is set in this region.
                            If Looks(i).Z < Looks(k).BFE.LoBndZ(i) Then
                                If Looks(i).Z < Looks(k).BH.LoBndZ(i) Then
                                    S = Reporting.StringTable.ReadString(1119950)
                                    BoundaryFlags(i) = _CrossType.CrossEfficacy
                                End If
                            Else
                                If Looks(i).Z < Looks(k).BH.LoBndZ(i) Then
                                    S = Reporting.StringTable.ReadString(1119716)
                                    BoundaryFlags(i) = _CrossType.CrossEfficacy
                                Else
                                    If Looks(i).Z > Looks(k).BE.HiBndZ(i) Then
                                        S = Reporting.StringTable.ReadString(1119679)
                                        BoundaryFlags(i) = _CrossType.CrossEfficacy
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' Mirror of the AlternativeHypo 2 branch with all comparisons reversed and
                        ' upper and lower bounds swapped.
                        If Looks(i).Z < Looks(k).BFH.LoBndZ(i) Then
                            If Looks(i).Z < Looks(k).BE.LoBndZ(i) Then
                                S = Reporting.StringTable.ReadString(1119819)
                                BoundaryFlags(i) = _CrossType.CrossEfficacy
                            Else
                                If Looks(i).Z > Looks(k).BFE.HiBndZ(i) Then
                                    S = Reporting.StringTable.ReadString(1119866)
                                    BoundaryFlags(i) = _CrossType.CrossFutility
                                End If
                            End If
                        Else
                            If Looks(i).Z > Looks(k).BFE.HiBndZ(i) Then
                                If Looks(i).Z > Looks(k).BH.HiBndZ(i) Then
                                    S = Reporting.StringTable.ReadString(1119950)
                                    BoundaryFlags(i) = _CrossType.CrossEfficacy
                                End If
                            Else
                                If Looks(i).Z > Looks(k).BH.HiBndZ(i) Then
                                    S = Reporting.StringTable.ReadString(1119716)
                                    BoundaryFlags(i) = _CrossType.CrossEfficacy
                                Else
                                    If Looks(i).Z < Looks(k).BE.LoBndZ(i) Then
                                        S = Reporting.StringTable.ReadString(1119679)
                                        BoundaryFlags(i) = _CrossType.CrossEfficacy
                                    End If
                                End If
                            End If
                        End If
                    End If

                ' Design 7 flags futility only. Efficacy crossings are never flagged, but they
                ' still block the futility test.
                Case 7
                    S = Reporting.StringTable.ReadString(1119611)
                    If Looks(i).Z = -1.7E+308 Then
                        S = ""
                        GoTo NextI
                    End If

                    If Looks(0).AlternativeHypo = 2 Then
                        ' The <= keeps a Z lying exactly on the BE bound eligible for the futility
                        ' test, matching the strict > used for efficacy elsewhere.
                        If Looks(i).Z <= Looks(k).BE.HiBndZ(i) Then
                            If Looks(i).Z < Looks(k).BFE.LoBndZ(i) Then
                                S = Reporting.StringTable.ReadString(1119786)
                                BoundaryFlags(i) = _CrossType.CrossFutility
                            End If
                        End If
                    Else
                        If Looks(i).Z >= Looks(k).BE.LoBndZ(i) Then
                            If Looks(i).Z > Looks(k).BFE.HiBndZ(i) Then
                                S = Reporting.StringTable.ReadString(1119786)
                                BoundaryFlags(i) = _CrossType.CrossFutility
                            End If
                        End If
                    End If

                Case 8, 9
                    ' Design 8 forces AlternativeHypo to 2 on Looks(0) before any look is tested.
                    If Looks(0).GSDesign = 8 Then
                        Looks(0).AlternativeHypo = 2
                    End If

                    S = Reporting.StringTable.ReadString(1119611)
                    If Looks(i).Z = -1.7E+308 Then
                        S = ""
                        GoTo NextI
                    End If
                    If Looks(0).AlternativeHypo = 2 Then
                        ' Futility is flagged only when all three conditions hold: Z is above the
                        ' BFH upper bound, at or below the BE upper bound, and below the BFE lower
                        ' bound. For example, with BFH 0.5, BE 2.8 and BFE 1.0, a Z of 0.8 is
                        ' flagged and a Z of 0.4 is not.
                        If Looks(i).Z > Looks(k).BFH.HiBndZ(i) Then
                            If Looks(i).Z <= Looks(k).BE.HiBndZ(i) Then
                                If Looks(i).Z < Looks(k).BFE.LoBndZ(i) Then
                                    S = Reporting.StringTable.ReadString(1119866)
                                    BoundaryFlags(i) = _CrossType.CrossFutility
                                End If
                            End If
                        End If
                    Else
                        If Looks(i).Z < Looks(k).BFH.LoBndZ(i) Then
                            If Looks(i).Z >= Looks(k).BE.LoBndZ(i) Then
                                If Looks(i).Z > Looks(k).BFE.HiBndZ(i) Then
                                    S = Reporting.StringTable.ReadString(1119866)
                                    BoundaryFlags(i) = _CrossType.CrossFutility
                                End If
                            End If
                        End If
                    End If

            End Select
NextI:
        Next i
    End Sub

    ''' <summary>
    ''' Returns the share of alphaProp reached at elapsed amount ED = cntrlT * ns, measured against
    ''' hr. None of the ByRef arguments is modified.
    ''' </summary>
    Private Function ComputeBoundaryProbability(ByVal alphaProp As Double, ByRef cntrlT As Double, ByRef hr As Double, ByRef ns As Double, ByRef CP As Integer, ByRef Accr As Double, ByRef DTi As Double) As Double

        Dim ED As Double
        Dim lamb1 As Double
        Dim tmpTheta As Double
        ED = cntrlT * ns
        ' When CP is 0 the rate comes from SolveDecayRate using hr and Accr; any other CP uses DTi
        ' directly.
        If CP = 0 Then
            lamb1 = Reporting.PlotFrameLayout.SolveDecayRate(hr, Accr)
        Else
            lamb1 = DTi
        End If
        ' Once ED reaches or passes hr, the full alphaProp is returned.
        If ED >= hr Then
            ComputeBoundaryProbability = alphaProp
        ElseIf lamb1 = 0 Then
            ' A zero rate gives linear spending. For example, ED 5 with hr 10 returns 0.5 *
            ' alphaProp, and ED 0 returns 0.
            ComputeBoundaryProbability = 1 / hr * ED * alphaProp
        Else
            ' Exponential spending returns (1 - exp(-lamb1*ED)) / (1 - exp(-lamb1*hr)) *
            ' alphaProp. For example, lamb1 0.1, ED 5 and hr 10 give 0.3935 / 0.6321, which is
            ' about 0.6225 of alphaProp.
            tmpTheta = 1 - Math.Exp(-lamb1 * ED)
            Dim ExpLambtrat0 As Double
            ' ED of 0 with a nonzero rate sets the -1.7E+308 marker, and that marker is then
            ' returned instead of a probability.
            If ED <> 0 Then
                ExpLambtrat0 = 1 - Math.Exp(-lamb1 * hr)
            Else
                ExpLambtrat0 = -1.7E+308
            End If
            If ExpLambtrat0 <> -1.7E+308 Then
                ComputeBoundaryProbability = tmpTheta / ExpLambtrat0 * alphaProp
            Else
                ComputeBoundaryProbability = -1.7E+308
            End If
        End If

    End Function

    ''' <summary>
    ''' Maps design codes 0 to 11 to their descriptive text. A design outside that range leaves
    ''' _summaryText unchanged, so the previous label is returned.
    ''' </summary>
    Private Function GetDesignLabel(ByVal design As Integer, ByVal firstValue As Double, ByVal secondValue As Double) As String

        Select Case design
            Case 0
                _summaryText = Reporting.StringTable.ReadString(938444)
            Case 1
                _summaryText = Reporting.StringTable.ReadString(1017703)
            Case 2
                _summaryText = Reporting.StringTable.ReadString(1133183)
            Case 3
                _summaryText = Reporting.StringTable.ReadString(1133222)
            Case 4
                _summaryText = Reporting.StringTable.ReadString(1133255)
            Case 5
                _summaryText = Reporting.StringTable.ReadString(1133284)
            Case 6
                _summaryText = Reporting.StringTable.ReadString(1133331)
            Case 7
                _summaryText = Reporting.StringTable.ReadString(1133404)
            Case 8
                _summaryText = Reporting.StringTable.ReadString(1133485)
            Case 9
                _summaryText = Reporting.StringTable.ReadString(1133558)
            Case 10
                _summaryText = Reporting.StringTable.ReadString(1133631)
            Case 11
                ' Design 11 embeds both numbers in the text. CStr formats them using the current
                ' culture, so decimal separators follow the user's locale.
                _summaryText = Reporting.StringTable.ReadString(1133696) & CStr(firstValue) & Reporting.StringTable.ReadString(1133763) & CStr(secondValue) & Reporting.StringTable.ReadString(37224)
        End Select
        Return _summaryText

    End Function

#End Region

End Class
End Namespace
