' Classifies each interim look of a group sequential Poisson design by testing the look's Z
' statistic against one design's boundary arrays, and records whether it crossed an efficacy or a
' futility boundary. The design type and the tested tail come from _looks(0). The observed Z comes
' from _looks(1) through _looks(_lookCount). The boundaries come from _looks(designIndex). Results
' go into _crossingFlags by look number. Designs 2, 5 and 8 set AlternativeHypo on _looks(0) to 2
' before testing, and that change stays after the call.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonNI

  ''' <summary>
  ''' Outcome stored per look in _crossingFlags. EvaluateLook never assigns NoCross, so a look that
  ''' crosses nothing keeps whatever flag it already held.
  ''' </summary>
  Public Enum _CrossType
    NoCross
    CrossEfficacy
    CrossFutility
  End Enum

  ''' <summary>
  ''' designIndex picks which boundary set (BE, BH, BFE, BFH) every comparison uses. The design type
  ''' is read from _looks(0) on each pass, not from designIndex.
  ''' </summary>
  Private Sub EvaluateLook(ByVal designIndex As Integer)
    Dim lookNo As Integer
    Dim efficacyResult, boundResult, futilityResult As String

    ' Resets the first cumulative lower spent entry of the chosen design. Nothing else in this
    ' method reads or writes LoSpentCum.
    _looks(designIndex).BE.LoSpentCum(0) = 0
    ' Looks are numbered from 1 and entry 0 is never tested, so _looks, _crossingFlags and each
    ' boundary array need at least _lookCount + 1 entries.
    For lookNo = 1 To _lookCount
      Select Case _looks(0).GSDesign
        Case 1
          efficacyResult = Reporting.StringTable.ReadString(1119611)
          ' A Z exactly equal to -1.7E+308 marks a look without a statistic. The label is blanked,
          ' no boundary is compared and the flag stays unchanged.
          If _looks(lookNo).Z = -1.7E+308 Then
            efficacyResult = ""
          Else
            ' AlternativeHypo 2 tests the upper tail against HiBndZ, and any other value tests the
            ' lower tail against LoBndZ. Example: Z = 2.5 with BE.HiBndZ = 2.2 sets CrossEfficacy,
            ' while Z = 2.0 leaves the flag as it was.
            If _looks(0).AlternativeHypo = 2 Then
              If _looks(lookNo).Z > _looks(designIndex).BE.HiBndZ(lookNo) Then
                efficacyResult = Reporting.StringTable.ReadString(1119628)
                _crossingFlags(lookNo) = _CrossType.CrossEfficacy
              End If
            Else
              If _looks(lookNo).Z < _looks(designIndex).BE.LoBndZ(lookNo) Then
                efficacyResult = Reporting.StringTable.ReadString(1119628)
                _crossingFlags(lookNo) = _CrossType.CrossEfficacy
              End If
            End If
          End If

        Case 2, 3
          ' Design 2 forces the upper-tail test, while design 3 keeps the stored direction.
          If _looks(0).GSDesign = 2 Then
            _looks(0).AlternativeHypo = 2
          End If

          boundResult = Reporting.StringTable.ReadString(1119611)
          If _looks(lookNo).Z = -1.7E+308 Then
            boundResult = ""
          Else
            ' BE is tested on the chosen side first, and BH is tested on the opposite side only if
            ' BE is not crossed. Either crossing sets CrossEfficacy, each with its own label.
            If _looks(0).AlternativeHypo = 2 Then
              If _looks(lookNo).Z > _looks(designIndex).BE.HiBndZ(lookNo) Then
                boundResult = Reporting.StringTable.ReadString(1119679)
                _crossingFlags(lookNo) = _CrossType.CrossEfficacy
              Else
                If _looks(lookNo).Z < _looks(designIndex).BH.LoBndZ(lookNo) Then
                  boundResult = Reporting.StringTable.ReadString(1119716)
                  _crossingFlags(lookNo) = _CrossType.CrossEfficacy
                End If
              End If
            Else
              If _looks(lookNo).Z < _looks(designIndex).BE.LoBndZ(lookNo) Then
                boundResult = Reporting.StringTable.ReadString(1119679)
                _crossingFlags(lookNo) = _CrossType.CrossEfficacy
              Else
                If _looks(lookNo).Z > _looks(designIndex).BH.HiBndZ(lookNo) Then
                  boundResult = Reporting.StringTable.ReadString(1119716)
                  _crossingFlags(lookNo) = _CrossType.CrossEfficacy
                End If
              End If
            End If
          End If

        ' Same shape as designs 2 and 3, but the opposite-side test uses BFE and sets
        ' CrossFutility. On the lower tail with BE.LoBndZ = -2.0 and BFE.HiBndZ = 0.1, Z = 0.4
        ' misses efficacy and exceeds 0.1, so it becomes CrossFutility, while Z = -0.3 crosses
        ' neither.
        Case 4
          boundResult = Reporting.StringTable.ReadString(1119611)
          If _looks(lookNo).Z = -1.7E+308 Then
            boundResult = ""
          Else
            If _looks(0).AlternativeHypo = 2 Then
              If _looks(lookNo).Z > _looks(designIndex).BE.HiBndZ(lookNo) Then
                boundResult = Reporting.StringTable.ReadString(1119753)
                _crossingFlags(lookNo) = _CrossType.CrossEfficacy
              Else
                If _looks(lookNo).Z < _looks(designIndex).BFE.LoBndZ(lookNo) Then
                  boundResult = Reporting.StringTable.ReadString(1119786)
                  _crossingFlags(lookNo) = _CrossType.CrossFutility
                End If
              End If
            Else
              If _looks(lookNo).Z < _looks(designIndex).BE.LoBndZ(lookNo) Then
                boundResult = Reporting.StringTable.ReadString(1119753)
                _crossingFlags(lookNo) = _CrossType.CrossEfficacy
              Else
                If _looks(lookNo).Z > _looks(designIndex).BFE.HiBndZ(lookNo) Then
                  boundResult = Reporting.StringTable.ReadString(1119786)
                  _crossingFlags(lookNo) = _CrossType.CrossFutility
                End If
              End If
            End If
          End If

        Case 5, 6
          ' Design 5 forces the upper tail, while design 6 keeps the stored direction.
          If _looks(0).GSDesign = 5 Then
            _looks(0).AlternativeHypo = 2
          End If

          futilityResult = Reporting.StringTable.ReadString(1119611)
          If _looks(lookNo).Z = -1.7E+308 Then
            futilityResult = ""
          Else
            If _looks(0).AlternativeHypo = 2 Then
              ' Z is first placed against BFH. If Z is beyond BFH, BE decides efficacy and
              ' otherwise BFE decides futility. If Z is short of BFH, these cases set
              ' CrossEfficacy: Z below both BFE.LoBndZ and BH.LoBndZ, or Z below BH.LoBndZ alone.
              ' BE.HiBndZ is tried only when Z is below neither, and Z below BFE but not BH sets
              ' nothing.
              If _looks(lookNo).Z > _looks(designIndex).BFH.HiBndZ(lookNo) Then
                If _looks(lookNo).Z > _looks(designIndex).BE.HiBndZ(lookNo) Then
                  futilityResult = Reporting.StringTable.ReadString(1119819)
                  _crossingFlags(lookNo) = _CrossType.CrossEfficacy
                Else
                  If _looks(lookNo).Z < _looks(designIndex).BFE.LoBndZ(lookNo) Then
                    futilityResult = Reporting.StringTable.ReadString(1119866)
                    _crossingFlags(lookNo) = _CrossType.CrossFutility
                  End If
                End If
              Else
                If _looks(lookNo).Z < _looks(designIndex).BFE.LoBndZ(lookNo) Then
                  If _looks(lookNo).Z < _looks(designIndex).BH.LoBndZ(lookNo) Then
                    futilityResult = Reporting.StringTable.ReadString(1119950)
                    _crossingFlags(lookNo) = _CrossType.CrossEfficacy
                  End If
                Else
                  If _looks(lookNo).Z < _looks(designIndex).BH.LoBndZ(lookNo) Then
                    futilityResult = Reporting.StringTable.ReadString(1119716)
                    _crossingFlags(lookNo) = _CrossType.CrossEfficacy
                  Else
                    If _looks(lookNo).Z > _looks(designIndex).BE.HiBndZ(lookNo) Then
                      futilityResult = Reporting.StringTable.ReadString(1119679)
                      _crossingFlags(lookNo) = _CrossType.CrossEfficacy
                    End If
                  End If
                End If
              End If
            Else
              ' Lower-tail mirror of the branch above: every comparison is reversed and LoBndZ and
              ' HiBndZ swap roles.
              If _looks(lookNo).Z < _looks(designIndex).BFH.LoBndZ(lookNo) Then
                If _looks(lookNo).Z < _looks(designIndex).BE.LoBndZ(lookNo) Then
                  futilityResult = Reporting.StringTable.ReadString(1119819)
                  _crossingFlags(lookNo) = _CrossType.CrossEfficacy
                Else
                  If _looks(lookNo).Z > _looks(designIndex).BFE.HiBndZ(lookNo) Then
                    futilityResult = Reporting.StringTable.ReadString(1119866)
                    _crossingFlags(lookNo) = _CrossType.CrossFutility
                  End If
                End If
              Else
                If _looks(lookNo).Z > _looks(designIndex).BFE.HiBndZ(lookNo) Then
                  If _looks(lookNo).Z > _looks(designIndex).BH.HiBndZ(lookNo) Then
                    futilityResult = Reporting.StringTable.ReadString(1119950)
                    _crossingFlags(lookNo) = _CrossType.CrossEfficacy
                  End If
                Else
                  If _looks(lookNo).Z > _looks(designIndex).BH.HiBndZ(lookNo) Then
                    futilityResult = Reporting.StringTable.ReadString(1119716)
                    _crossingFlags(lookNo) = _CrossType.CrossEfficacy
                  Else
                    If _looks(lookNo).Z < _looks(designIndex).BE.LoBndZ(lookNo) Then
                      futilityResult = Reporting.StringTable.ReadString(1119679)
                      _crossingFlags(lookNo) = _CrossType.CrossEfficacy
                    End If
                  End If
                End If
              End If
            End If
          End If

        ' Only futility is flagged here. When Z passes BE on the tested side, that branch is
        ' empty, so the flag is left unchanged and BFE is tried only when efficacy is not crossed.
        ' With BE.HiBndZ = 2.2 and BFE.LoBndZ = 0.0 on the upper tail, Z = -0.5 sets CrossFutility
        ' and Z = 2.5 sets nothing.
        Case 7
          futilityResult = Reporting.StringTable.ReadString(1119611)
          If _looks(lookNo).Z = -1.7E+308 Then
            futilityResult = ""
          Else
            If _looks(0).AlternativeHypo = 2 Then
              If _looks(lookNo).Z > _looks(designIndex).BE.HiBndZ(lookNo) Then
              Else
                If _looks(lookNo).Z < _looks(designIndex).BFE.LoBndZ(lookNo) Then
                  futilityResult = Reporting.StringTable.ReadString(1119786)
                  _crossingFlags(lookNo) = _CrossType.CrossFutility
                End If
              End If
            Else
              If _looks(lookNo).Z < _looks(designIndex).BE.LoBndZ(lookNo) Then
              Else
                If _looks(lookNo).Z > _looks(designIndex).BFE.HiBndZ(lookNo) Then
                  futilityResult = Reporting.StringTable.ReadString(1119786)
                  _crossingFlags(lookNo) = _CrossType.CrossFutility
                End If
              End If
            End If
          End If

        Case 8, 9
          ' Design 8 forces the upper tail, while design 9 keeps the stored direction.
          If _looks(0).GSDesign = 8 Then
            _looks(0).AlternativeHypo = 2
          End If

          futilityResult = Reporting.StringTable.ReadString(1119611)
          If _looks(lookNo).Z = -1.7E+308 Then
            futilityResult = ""
          Else
            If _looks(0).AlternativeHypo = 2 Then
              ' Same nesting as designs 5 and 6, but only the BFE test reached after Z passes BFH
              ' and misses BE can set a flag, and it sets CrossFutility. Every other path leaves
              ' the flag and label unchanged.
              If _looks(lookNo).Z > _looks(designIndex).BFH.HiBndZ(lookNo) Then
                If _looks(lookNo).Z > _looks(designIndex).BE.HiBndZ(lookNo) Then
                Else
                  If _looks(lookNo).Z < _looks(designIndex).BFE.LoBndZ(lookNo) Then
                    futilityResult = Reporting.StringTable.ReadString(1119866)
                    _crossingFlags(lookNo) = _CrossType.CrossFutility
                  End If
                End If
              Else
                If _looks(lookNo).Z < _looks(designIndex).BFE.LoBndZ(lookNo) Then
                  If _looks(lookNo).Z < _looks(designIndex).BH.LoBndZ(lookNo) Then
                  End If
                Else
                  If _looks(lookNo).Z < _looks(designIndex).BH.LoBndZ(lookNo) Then
                  Else
                    If _looks(lookNo).Z > _looks(designIndex).BE.HiBndZ(lookNo) Then
                    End If
                  End If
                End If
              End If
            Else
              ' In the lower-tail mirror, only Z below BFH.LoBndZ, not below BE.LoBndZ and above
              ' BFE.HiBndZ sets CrossFutility.
              If _looks(lookNo).Z < _looks(designIndex).BFH.LoBndZ(lookNo) Then
                If _looks(lookNo).Z < _looks(designIndex).BE.LoBndZ(lookNo) Then
                Else
                  If _looks(lookNo).Z > _looks(designIndex).BFE.HiBndZ(lookNo) Then
                    futilityResult = Reporting.StringTable.ReadString(1119866)
                    _crossingFlags(lookNo) = _CrossType.CrossFutility
                  End If
                End If
              Else
                If _looks(lookNo).Z > _looks(designIndex).BFE.HiBndZ(lookNo) Then
                  If _looks(lookNo).Z > _looks(designIndex).BH.HiBndZ(lookNo) Then
                  End If
                Else
                  If _looks(lookNo).Z > _looks(designIndex).BH.HiBndZ(lookNo) Then
                  Else
                    If _looks(lookNo).Z < _looks(designIndex).BE.LoBndZ(lookNo) Then
                    End If
                  End If
                End If
              End If
            End If
          End If
      End Select
    Next
  End Sub

End Class
End Namespace
