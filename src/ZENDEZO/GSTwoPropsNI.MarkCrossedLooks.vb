Imports System.Math
Imports System.Diagnostics.Debug
Imports A = Nevron.Analysis
Imports CS = Nevron.Chart
Imports NG = Nevron.GraphicsCore
Imports Microsoft.VisualBasic
Imports Nevron.Mathematics
Imports Nevron.Analysis
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsNI

    ''' <summary>
    ''' Stored into StageFlags as Integer: NoCross = 0, CrossEfficacy = 1, CrossFutility = 2. This
    ''' method never writes NoCross, so a look that crosses nothing keeps whatever flag it already
    ''' held.
    ''' </summary>
    Enum _CrossType
        NoCross
        CrossEfficacy
        CrossFutility
    End Enum

    ''' <summary>
    ''' Sets StageFlags for each look 1..EntryCount from its Z and the bound tables in _looks(Sign).
    ''' Design settings are read from _looks(0). All comparisons are strict, so a Z exactly on a
    ''' bound is not a crossing.
    ''' </summary>
    Private Sub MarkCrossedLooks(ByVal Sign As Integer)

        Dim J As Integer
        'This procedure is called after the initial exact critical values are set
        'Arrange for critical values Z and Marks.  Note that MaxLook.R is the final stage, while Z and Mark are for Sign = 2
        _looks(Sign).BE.LoSpentCum(0) = 0
        For J = 1 To EntryCount 'zero is final stage
            'the name Z here is a bit confusing.  For one analysis (Gamma), is is the statistic z.  For the other
            'analyses (Pearson and maybe difference of p-value), this data f(x)=result-null, not z or chi or t
            Select Case _looks(0).GSDesign
                Case Is = 1 'Pocock
                    With _looks(Sign)
                        Dim Prtn As String = StringTable.ReadString(1119611)
                        ' -1.7E+308 marks a look after the trial has stopped, and such a look
                        ' never gets a flag.
                        If _looks(J).Z = -1.7E+308 Then
                            Prtn = ""           'we've already stopped
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(J).Z > .BE.HiBndZ(J) Then
                                Prtn = StringTable.ReadString(1119628)
                                StageFlags(J) = _CrossType.CrossEfficacy
                            End If  'outer only
                        Else
                            ' With one tail, efficacy lies below the lower bound, not above the
                            ' upper one.
                            If _looks(J).Z < .BE.LoBndZ(J) Then
                                Prtn = StringTable.ReadString(1119628)
                                StageFlags(J) = _CrossType.CrossEfficacy
                            End If  'outer only
                        End If
                    End With
                Case 2, 3 'Fixed Ha equal and Fixed Ha unequal
                    With _looks(Sign)
                        'one tailed test makes no sense for fixed H alternative unequals
                        If _looks(0).GSDesign = 2 Then _looks(0).AlternativeHypo = 2 '  two tails
                        Dim Prtn As String = StringTable.ReadString(1119611)
                        If _looks(J).Z = -1.7E+308 Then
                            Prtn = ""           'we've already stopped
                        ElseIf _looks(0).AlternativeHypo = 2 Then

                            If _looks(J).Z > .BE.HiBndZ(J) Then
                                Prtn = StringTable.ReadString(1119679) 'and later mark Pos
                                StageFlags(J) = _CrossType.CrossEfficacy
                            ElseIf _looks(J).Z < .BH.LoBndZ(J) Then
                                Prtn = StringTable.ReadString(1119716) 'and later mark Neg
                                StageFlags(J) = _CrossType.CrossEfficacy
                            End If
                        Else
                            If _looks(J).Z < .BE.LoBndZ(J) Then
                                Prtn = StringTable.ReadString(1119679) 'and later mark Neg
                                StageFlags(J) = _CrossType.CrossEfficacy
                            ElseIf _looks(J).Z > .BH.HiBndZ(J) Then
                                Prtn = StringTable.ReadString(1119716) 'and later mark Pos
                                StageFlags(J) = _CrossType.CrossEfficacy
                            End If
                        End If
                    End With
                Case 4   'efficacy bound fixed alternative
                    With _looks(Sign)
                        Dim Prtn As String = StringTable.ReadString(1119611)
                        If _looks(J).Z = -1.7E+308 Then
                            Prtn = ""           'we've already stopped
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' Efficacy is tested before futility, so a Z past both bounds is
                            ' flagged as efficacy.
                            If _looks(J).Z > .BE.HiBndZ(J) Then
                                Prtn = StringTable.ReadString(1119753) 'and later mark "+"
                                StageFlags(J) = _CrossType.CrossEfficacy
                            ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                Prtn = StringTable.ReadString(1119786) 'and later mark to show futility crossing
                                StageFlags(J) = _CrossType.CrossFutility
                            End If
                        Else 'one-tail
                            If _looks(J).Z < .BE.LoBndZ(J) Then
                                Prtn = StringTable.ReadString(1119753) 'and later mark "-" then make future entries negative
                                StageFlags(J) = _CrossType.CrossEfficacy
                            ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                                Prtn = StringTable.ReadString(1119786) 'and later mark to show efficacy trunc
                                StageFlags(J) = _CrossType.CrossFutility
                            End If
                        End If
                    End With
                Case 5, 6 'efficacy and futility bounds both fixed
                    With _looks(Sign)
                        ' As with design 2, design 5 forces two tails on _looks(0) for all
                        ' following looks and all later readers.
                        If _looks(0).GSDesign = 5 Then _looks(0).AlternativeHypo = 2 '  two tails
                        Dim Prtn As String = StringTable.ReadString(1119611)
                        If _looks(J).Z = -1.7E+308 Then
                            Prtn = ""           'we've already stopped
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' The ElseIf chain stops at the first region that matches. A Z above
                            ' BFH.HiBndZ that is neither above BE.HiBndZ nor below BFE.LoBndZ gets
                            ' no flag, and the later BH and BE tests are never reached for it.
                            If _looks(J).Z > .BFH.HiBndZ(J) Then
                                If _looks(J).Z > .BE.HiBndZ(J) Then
                                    Prtn = StringTable.ReadString(1119819) 'Also can mark as Pos : these are Z bounds, we'll convert to nm, below
                                    StageFlags(J) = _CrossType.CrossEfficacy
                                ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                    Prtn = StringTable.ReadString(1119866) 'they don't actually cross -- these numbers are truncation of Z inside bounds
                                    StageFlags(J) = _CrossType.CrossFutility 'and now if all subsequent looks are negative, we will mark to show futiity
                                End If
                            ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                If _looks(J).Z < .BH.LoBndZ(J) Then
                                    Prtn = StringTable.ReadString(1119950) 'they don't actually cross -- these numbers are truncation of Z inside bounds
                                    StageFlags(J) = _CrossType.CrossEfficacy
                                End If
                            ElseIf _looks(J).Z < .BH.LoBndZ(J) Then
                                Prtn = StringTable.ReadString(1119716) 'BE.
                                StageFlags(J) = _CrossType.CrossEfficacy
                            ElseIf _looks(J).Z > .BE.HiBndZ(J) Then
                                Prtn = StringTable.ReadString(1119679) 'BE.
                                StageFlags(J) = _CrossType.CrossEfficacy
                            End If
                        Else 'one tail
                            ' lets pretend the numbers are chi squares instead of their square roots so no comparisons with negatives
                            If _looks(J).Z < .BFH.LoBndZ(J) Then
                                'these below are negative
                                If _looks(J).Z < .BE.LoBndZ(J) Then
                                    Prtn = StringTable.ReadString(1119819) 'BE. numbers truncated to bdry
                                    StageFlags(J) = _CrossType.CrossEfficacy
                                ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                                    Prtn = StringTable.ReadString(1119866) 'FE. numbers truncated
                                    StageFlags(J) = _CrossType.CrossFutility
                                End If
                            ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                                If _looks(J).Z > .BH.HiBndZ(J) Then
                                    Prtn = StringTable.ReadString(1119950) 'BH. numbers truncated to Bdry
                                    StageFlags(J) = _CrossType.CrossEfficacy
                                End If
                            ElseIf _looks(J).Z > .BH.HiBndZ(J) Then
                                Prtn = StringTable.ReadString(1119716) 'BE. numbers truncated to bdry
                                StageFlags(J) = _CrossType.CrossEfficacy
                            ElseIf _looks(J).Z < .BE.LoBndZ(J) Then
                                Prtn = StringTable.ReadString(1119679) 'BE. numbers truncated to bdry
                                StageFlags(J) = _CrossType.CrossEfficacy
                            End If
                        End If
                    End With
                Case 7 'fixed bands
                    With _looks(Sign)
                        Dim Prtn As String = StringTable.ReadString(1119611)
                        If _looks(J).Z = -1.7E+308 Then
                            Prtn = ""           'we've already stopped
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            ' The empty branch keeps a Z above the efficacy bound from reaching
                            ' the futility test, so in this design only futility crossings set a
                            ' flag.
                            If _looks(J).Z > .BE.HiBndZ(J) Then
                            ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                Prtn = StringTable.ReadString(1119786)
                                StageFlags(J) = _CrossType.CrossFutility
                            Else '  both efficacy fixed and futility fixed are inside
                            End If
                        Else 'one tail
                            ' Same as the two-tail case: a Z below the efficacy bound stops here
                            ' and is not tested for futility.
                            If _looks(J).Z < .BE.LoBndZ(J) Then
                            ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                                Prtn = StringTable.ReadString(1119786)
                                StageFlags(J) = _CrossType.CrossFutility
                            Else '' if there is a lower efficacy bound, then both bounds are required to be inside for 1 tail
                            End If
                        End If
                    End With
                Case 8, 9 'haybittle peto
                    With _looks(Sign)
                        ' Design 8 likewise forces two tails on _looks(0) for the rest of the loop
                        ' and after it.
                        If _looks(0).GSDesign = 8 Then _looks(0).AlternativeHypo = 2 '  two tails
                        Dim Prtn As String = StringTable.ReadString(1119611)
                        If _looks(J).Z = -1.7E+308 Then
                            Prtn = ""           'we've already stopped
                        ElseIf _looks(0).AlternativeHypo = 2 Then
                            If _looks(J).Z > .BFH.HiBndZ(J) Then
                                ' The empty branches absorb Z values in those regions, so for
                                ' Haybittle-Peto this pass flags only futility crossings.
                                If _looks(J).Z > .BE.HiBndZ(J) Then
                                ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                    Prtn = StringTable.ReadString(1119866) 'FE
                                    StageFlags(J) = _CrossType.CrossFutility
                                End If
                            ElseIf _looks(J).Z < .BFE.LoBndZ(J) Then
                                If _looks(J).Z < .BH.LoBndZ(J) Then
                                End If
                            ElseIf _looks(J).Z < .BH.LoBndZ(J) Then
                            ElseIf _looks(J).Z > .BE.HiBndZ(J) Then
                            End If
                        Else
                            If _looks(J).Z < .BFH.LoBndZ(J) Then
                                If _looks(J).Z < .BE.LoBndZ(J) Then
                                ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                                    Prtn = StringTable.ReadString(1119866) 'FE
                                    StageFlags(J) = _CrossType.CrossFutility
                                End If
                            ElseIf _looks(J).Z > .BFE.HiBndZ(J) Then
                                If _looks(J).Z > .BH.HiBndZ(J) Then
                                End If
                            ElseIf _looks(J).Z > .BH.HiBndZ(J) Then 'can't be both
                            ElseIf _looks(J).Z < .BE.LoBndZ(J) Then
                            End If
                        End If
                    End With
                ' Any other design value leaves StageFlags unchanged.
                Case Else
            End Select
        Next J
    End Sub

End Class
End Namespace
