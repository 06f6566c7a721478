' Writes the boundary table for analysis t into the report held in _reportState. It writes a
' header block once, with the title, summary values, tab stops and column headings chosen by
' Looks(0).GSDesign. It then writes one row per look k from 1 to NumLooks, then an optional
' footer, and finally applies a keep-together layout. Each row takes boundary Z values from
' Looks(t)'s BE, BH, BFE and BFH objects and the observed Z from Looks(k), and labels the look by
' comparing them. Looks(0) holds settings shared by all looks, and designs 2, 5 and 8 overwrite
' its AlternativeHypo with 2, a change later code will see. _rowValues is a shared scratch array
' that is rebuilt for each row.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvSM

  ''' <summary>
  ''' On return, reccnt holds the number of loop passes, which is NumLooks when NumLooks is at least
  ''' 1. When NumLooks is below 1 the loop never runs, so no header or rows are written and reccnt
  ''' stays 0, but the footer test and the layout call still run.
  ''' </summary>
  Private Sub WriteDesignRows(ByVal t As Integer, ByRef reccnt As Integer)

    Dim tmpStr As String
    Dim k As Integer

    Dim BndT As Reporting2.RulerType

    ' reccnt and i both start at zero, so the header condition below is true on the first pass
    ' only.
    reccnt = 0

    Dim i As Integer
    i = 0

    ' Entry 0 of Looks(t).BE.LoSpentCum is zeroed for every design before any row is written.
    Looks(t).BE.LoSpentCum(0) = 0

    For k = 1 To NumLooks
      ' After the first pass, i is 1 and reccnt is at least 1, so the header block is written once
      ' per call.
      If reccnt = 0 Or i = 0 Then
        i = 1
        ' The title text is followed by the analysis number; for t = 3 the title ends in "3".
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1127147) & t.ToString, 0, _reportState)

        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(Looks(t).InfoMaxVal(t), _maxValSuffix), 0, _reportState, 3)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, _reportState, 3)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, Looks(0).NIM, 0, _reportState, 3)
        PlotFrameLayout.AddBindingRules(Looks(0), _reportState)
        _summaryText = GetDesignLabel(_currentStage, _alphaLevel, _betaLevel)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1132144), 0, _summaryText, 0, _reportState, 3)
        ' There is no Case Else here. Any other design code still gets the header lines above, but
        ' no tab stops and no column headings.
        Select Case Looks(0).GSDesign
          Case 1
            ' Seven tab stops are built into BndT and then applied on the next line. A ruler only
            ' takes effect once ApplyRulerJustifications has run, so the order of these two calls
            ' matters.
            AutoReportModule.SetTabs(BndT, 7, 0.5, 1.8, 2.8, 3.6, 4.7, 5.1, 6.9, 0, 1, 1, 1, 1, 0, 0)
            AutoReportModule.ApplyRulerJustifications(BndT, _reportState)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(184868), 0, "", 0, StringTable.ReadString(193437), 0, _reportState)
            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportState)

          Case 2, 3
            ' Design 2 forces AlternativeHypo to 2 on the shared Looks(0). The headings and every
            ' row below then take the upper-bound branches, and the change stays after this method
            ' returns.
            If Looks(0).GSDesign = 2 Then
              Looks(0).AlternativeHypo = 2
            End If

            ' In cases 2 through 9, the first heading line is written before the nine-stop ruler
            ' is applied. In case 1 both heading lines come after the ruler.
            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _reportState)
            AutoReportModule.SetNineTabs(BndT, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7.0, 0, 1, 1, 1, 1, 1, 0, 0, 0)
            AutoReportModule.ApplyRulerJustifications(BndT, _reportState)
            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportState)

          Case 4
            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _reportState)

            AutoReportModule.SetNineTabs(BndT, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.35, 7.0, 0, 1, 1, 1, 1, 1, 0, 0, 0)
            AutoReportModule.ApplyRulerJustifications(BndT, _reportState)
            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportState)

          Case 5, 6
            If Looks(0).GSDesign = 5 Then
              Looks(0).AlternativeHypo = 2
            End If
            ' The four-boundary designs add an extra heading line above the two written by the
            ' other cases.
            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _reportState)

            ' The two heading labels swap places with the orientation. This matches the rows,
            ' whose columns 2 to 5 switch between Hi and Lo bounds on the same AlternativeHypo
            ' test.
            If Looks(0).AlternativeHypo = 2 Then
              AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _reportState)
            Else
              AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _reportState)
            End If

            AutoReportModule.SetNineTabs(BndT, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 5.8, 6.75, 6.95, 0, 1, 1, 1, 1, 1, 1, 1, 0)
            AutoReportModule.ApplyRulerJustifications(BndT, _reportState)

            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportState)

          Case 7
            AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119351), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _reportState)
            ' The ruler and headings here are the same as in case 4, except that the eighth stop
            ' is at 6.15 instead of 6.35.
            AutoReportModule.SetNineTabs(BndT, 9, 0.5, 1.7, 2.7, 3.6, 4.4, 5.5, 5.9, 6.15, 7.0, 0, 1, 1, 1, 1, 1, 0, 0, 0)
            AutoReportModule.ApplyRulerJustifications(BndT, _reportState)

            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportState)

          Case 8, 9
            If Looks(0).GSDesign = 8 Then
              Looks(0).AlternativeHypo = 2
            End If
            AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1119430), 0, _reportState)

            If Looks(0).AlternativeHypo = 2 Then
              AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119467), 0, "", 0, StringTable.ReadString(1119518), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _reportState)
            Else
              AutoReportModule.Invoke("", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1119518), 0, "", 0, StringTable.ReadString(1119467), 0, "", 0, "", 0, StringTable.ReadString(193437), 0, _reportState)
            End If
            AutoReportModule.SetNineTabs(BndT, 9, 0.5, 1.55, 2.5, 3.4, 4.3, 5.2, 5.8, 6.75, 6.95, 0, 1, 1, 1, 1, 1, 1, 1, 0)
            AutoReportModule.ApplyRulerJustifications(BndT, _reportState)

            AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(193483), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _reportState)

        End Select

      End If

      ' Every look is counted, even when the design code matches no row case below and no row is
      ' written.
      reccnt += 1

      ' The prefix goes only on the last row of the final analysis. With NumLooks = 4 and
      ' InterimStageCount = 4, row k = 4 of t = 4 gets it; for t = 3, or when InterimStageCount =
      ' 5, no row does.
      If t = NumLooks And k = NumLooks And NumLooks = InterimStageCount Then
        tmpStr = StringTable.ReadString(195739)
      Else
        tmpStr = ""
      End If

      ' ReDim without Preserve clears all 21 slots for each row. A slot that a case leaves unset,
      ' such as the Z column under the sentinel test, therefore cannot show the previous row's
      ' value.
      ReDim _rowValues(20)

      ' There is no Case Else here, so an unknown design code writes the header but no rows.
      Select Case Looks(0).GSDesign

        Case 1
          With Looks(t)
            _rowValues(0) = k.ToString
            ' The Z column is set only when Looks(t).Z is not the -1.7E+308 sentinel; the value
            ' shown is Looks(k).Z.
            If .Z <> -1.7E+308 Then _rowValues(1) = ListSamples.FormatNumberValue(Looks(k).Z, _errorMessage)
            ' An AlternativeHypo of 2 selects the high efficacy bound; any other value selects the
            ' low one.
            If Looks(0).AlternativeHypo = 2 Then
              _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), _dateText)
            Else
              _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), _dateText)
            End If
            ' The end-of-table prefix is used up here. From the next line on, tmpStr holds the
            ' decision label.
            _rowValues(3) = tmpStr & ListSamples.FormatNumberValue(.InfoPropsAct(k), _propsActSuffix)
            ' This default label stays when Z does not cross the bound. A sentinel Z blanks the
            ' label instead.
            tmpStr = StringTable.ReadString(1119611)
            If Looks(k).Z = -1.7E+308 Then
              tmpStr = ""
            Else
              If Looks(0).AlternativeHypo = 2 Then
                ' The comparison is strict. With HiBndZ(k) = 2.3, a Z of 2.5 gets the crossing
                ' label, while a Z of exactly 2.3 keeps the default label.
                If Looks(k).Z > .BE.HiBndZ(k) Then
                  tmpStr = StringTable.ReadString(1119628)
                End If
              Else
                If Looks(k).Z < .BE.LoBndZ(k) Then
                  tmpStr = StringTable.ReadString(1119628)
                End If
              End If
            End If
            _rowValues(4) = tmpStr
            ' Looks after the analysis being written are shown as planned only. Their Z and
            ' decision cells are cleared, while the bounds, information and time are still shown.
            If t < k Then
              _rowValues(1) = ""
              _rowValues(4) = ""
            End If
            _rowValues(8) = ListSamples.FormatNumberValue(.TimeVal(k), _defaultText)
            ' Slot 8 (time) is passed before slot 3 (information), so the time column sits to the
            ' left of the information column.
            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(8), 0, _rowValues(3), 0, _rowValues(4), 0, _reportState, "", 0)
          End With


        Case 2, 3

          With Looks(t)
            _rowValues(0) = k.ToString
            If .Z <> -1.7E+308 Then _rowValues(1) = ListSamples.FormatNumberValue(Looks(k).Z, _errorMessage)
            ' The header override for design 2 ran only on the first pass, so the same override is
            ' repeated here for each row.
            If Looks(0).GSDesign = 2 Then Looks(0).AlternativeHypo = 2
            If Looks(0).AlternativeHypo = 2 Then
              _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), _dateText)
              _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(k)), _dateText)
            Else
              _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), _dateText)
              _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(k)), _dateText)
            End If

            _rowValues(4) = tmpStr & ListSamples.FormatNumberValue(.InfoPropsAct(k), _propsActSuffix)
            tmpStr = StringTable.ReadString(1119611)

            ' The efficacy bound is tested first, then the BH bound. With upper orientation,
            ' BE.HiBndZ = 2.5 and BH.LoBndZ = 0.2, a Z of 0.1 gets the BH label and a Z of 1.0
            ' keeps the default.
            If Looks(k).Z = -1.7E+308 Then
              tmpStr = ""
            Else
              If Looks(0).AlternativeHypo = 2 Then
                If Looks(k).Z > .BE.HiBndZ(k) Then
                  tmpStr = StringTable.ReadString(1119679)
                ElseIf Looks(k).Z < .BH.LoBndZ(k) Then
                  tmpStr = StringTable.ReadString(1119716)
                End If
              Else
                If Looks(k).Z < .BE.LoBndZ(k) Then
                  tmpStr = StringTable.ReadString(1119679)
                ElseIf Looks(k).Z > .BH.HiBndZ(k) Then
                  tmpStr = StringTable.ReadString(1119716)
                End If
              End If
            End If
            _rowValues(5) = tmpStr
            If t < k Then
              _rowValues(1) = ""
              _rowValues(5) = ""
            End If
            _rowValues(8) = ListSamples.FormatNumberValue(.TimeVal(k), _defaultText)
            ' Slot 8 (time) is placed before slot 4 (information) and slot 5 (decision).
            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, _reportState, "", 0)

          End With

        ' This case pairs the BE bound with the BFE bound, in place of the BH bound used by cases
        ' 2 and 3.
        Case 4

          With Looks(t)
            _rowValues(0) = k.ToString
            If .Z <> -1.7E+308 Then _rowValues(1) = ListSamples.FormatNumberValue(Looks(k).Z, _errorMessage)

            If Looks(0).AlternativeHypo = 2 Then
              _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), _dateText)
              _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(k)), _dateText)
            Else
              _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), _dateText)
              _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(k)), _dateText)
            End If
            _rowValues(4) = tmpStr & ListSamples.FormatNumberValue(.InfoPropsAct(k), _propsActSuffix)
            tmpStr = StringTable.ReadString(1119611)
            If Looks(k).Z = -1.7E+308 Then
              tmpStr = ""
            Else
              ' The BE crossing takes priority. A Z beyond both bounds can only occur if they
              ' overlap, and it then gets the BE label.
              If Looks(0).AlternativeHypo = 2 Then
                If Looks(k).Z > .BE.HiBndZ(k) Then
                  tmpStr = StringTable.ReadString(1119753)
                ElseIf Looks(k).Z < .BFE.LoBndZ(k) Then
                  tmpStr = StringTable.ReadString(1119786)
                End If
              Else
                If Looks(k).Z < .BE.LoBndZ(k) Then
                  tmpStr = StringTable.ReadString(1119753)
                ElseIf Looks(k).Z > .BFE.HiBndZ(k) Then
                  tmpStr = StringTable.ReadString(1119786)
                End If
              End If

            End If
            _rowValues(5) = tmpStr
            If t < k Then
              _rowValues(1) = ""
              _rowValues(5) = ""
            End If
            _rowValues(8) = ListSamples.FormatNumberValue(.TimeVal(k), _defaultText)
            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, _reportState, "", 0)
          End With

        ' Four bounds fill slots 2 to 5, so the information and decision values move to slots 6
        ' and 7.
        Case 5, 6

          With Looks(t)
            _rowValues(0) = k.ToString
            If .Z <> -1.7E+308 Then _rowValues(1) = ListSamples.FormatNumberValue(Looks(k).Z, _errorMessage)

            If Looks(0).GSDesign = 5 Then Looks(0).AlternativeHypo = 2
            If Looks(0).AlternativeHypo = 2 Then
              _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), _dateText)
              _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(k)), _dateText)
              _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(k)), _dateText)
              _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(k)), _dateText)

            Else
              _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), _dateText)
              _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(k)), _dateText)
              _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(k)), _dateText)
              _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(k)), _dateText)
            End If
            ' This row uses slot 6 for information and slot 7 for the decision label.
            _rowValues(6) = tmpStr & ListSamples.FormatNumberValue(.InfoPropsAct(k), _propsActSuffix)
            tmpStr = StringTable.ReadString(1119611)
            If Looks(k).Z = -1.7E+308 Then
              tmpStr = ""
            Else
              ' With upper orientation, a Z above BFH.Hi is labelled by where it lies against
              ' BE.Hi and BFE.Lo. Otherwise a Z below BFE.Lo is labelled by BH.Lo. After that come
              ' the single BH.Lo and BE.Hi tests. For example, with BFH.Hi = 0.5, BE.Hi = 2.8 and
              ' Z = 3.0, the label is 1132169; with Z = 1.0 it is 1132231.
              If Looks(0).AlternativeHypo = 2 Then
                If Looks(k).Z > .BFH.HiBndZ(k) Then
                  If Looks(k).Z > .BE.HiBndZ(k) Then
                    tmpStr = StringTable.ReadString(1132169)
                  ElseIf Looks(k).Z < .BFE.LoBndZ(k) Then
                    tmpStr = StringTable.ReadString(1132200)
                  Else
                    tmpStr = StringTable.ReadString(1132231)
                  End If
                ElseIf Looks(k).Z < .BFE.LoBndZ(k) Then
                  If Looks(k).Z < .BH.LoBndZ(k) Then
                    tmpStr = StringTable.ReadString(1132258)
                  Else
                    tmpStr = StringTable.ReadString(1132289)
                  End If
                ElseIf Looks(k).Z < .BH.LoBndZ(k) Then
                  tmpStr = StringTable.ReadString(1132316)
                ElseIf Looks(k).Z > .BE.HiBndZ(k) Then
                  tmpStr = StringTable.ReadString(1132343)
                End If
              Else
                ' This mirrors the upper branch with every comparison reversed and Hi and Lo
                ' swapped. With BFH.Lo = -0.5, BE.Lo = -2.8 and Z = -3.0, the label is 1132169.
                If Looks(k).Z < .BFH.LoBndZ(k) Then
                  If Looks(k).Z < .BE.LoBndZ(k) Then
                    tmpStr = StringTable.ReadString(1132169)
                  ElseIf Looks(k).Z > .BFE.HiBndZ(k) Then
                    tmpStr = StringTable.ReadString(1132200)
                  Else
                    tmpStr = StringTable.ReadString(1132231)
                  End If
                ElseIf Looks(k).Z > .BFE.HiBndZ(k) Then
                  If Looks(k).Z > .BH.HiBndZ(k) Then
                    tmpStr = StringTable.ReadString(1132258)
                  Else
                    tmpStr = StringTable.ReadString(1132289)
                  End If
                ElseIf Looks(k).Z > .BH.HiBndZ(k) Then
                  tmpStr = StringTable.ReadString(1132316)
                ElseIf Looks(k).Z < .BE.LoBndZ(k) Then
                  tmpStr = StringTable.ReadString(1132343)
                End If
              End If
            End If

            _rowValues(7) = tmpStr
            ' As in the other cases, looks beyond t keep their bounds and lose their Z and
            ' decision cells.
            If t < k Then
              _rowValues(1) = ""
              _rowValues(7) = ""
            End If
            _rowValues(8) = ListSamples.FormatNumberValue(.TimeVal(k), _defaultText)
            ' Slot 8 (time) is written between the four bound columns and slots 6 and 7.
            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(8), 0, _rowValues(6), 0, _rowValues(7), 0, _reportState, "", 0)
          End With

        ' The row logic here is the same as in case 4; only the ruler set in the header differs.
        Case 7

          With Looks(t)
            _rowValues(0) = k.ToString
            If .Z <> -1.7E+308 Then _rowValues(1) = ListSamples.FormatNumberValue(Looks(k).Z, _errorMessage)

            If Looks(0).AlternativeHypo = 2 Then
              _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), _dateText)
              _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(k)), _dateText)
            Else
              _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), _dateText)
              _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(k)), _dateText)
            End If
            _rowValues(4) = tmpStr & ListSamples.FormatNumberValue(.InfoPropsAct(k), _propsActSuffix)
            tmpStr = StringTable.ReadString(1119611)
            If Looks(k).Z = -1.7E+308 Then
              tmpStr = ""
            Else
              If Looks(0).AlternativeHypo = 2 Then
                If Looks(k).Z > .BE.HiBndZ(k) Then
                  tmpStr = StringTable.ReadString(1119753)
                ElseIf Looks(k).Z < .BFE.LoBndZ(k) Then
                  tmpStr = StringTable.ReadString(1119786)
                End If
              Else
                If Looks(k).Z < .BE.LoBndZ(k) Then
                  tmpStr = StringTable.ReadString(1119753)
                ElseIf Looks(k).Z > .BFE.HiBndZ(k) Then
                  tmpStr = StringTable.ReadString(1119786)
                End If
              End If
            End If
            _rowValues(5) = tmpStr
            If t < k Then
              _rowValues(1) = ""
              _rowValues(5) = ""
            End If
            _rowValues(8) = ListSamples.FormatNumberValue(.TimeVal(k), _defaultText)
            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(8), 0, _rowValues(4), 0, _rowValues(5), 0, _reportState, "", 0)
          End With

        ' The row logic here is the same as in cases 5 and 6, with the orientation override
        ' applied for design 8.
        Case 8, 9

          With Looks(t)
            _rowValues(0) = k.ToString
            If .Z <> -1.7E+308 Then _rowValues(1) = ListSamples.FormatNumberValue(Looks(k).Z, _errorMessage)
            ' The design 8 override is repeated for each row, because the header block ran only on
            ' the first pass.
            If Looks(0).GSDesign = 8 Then Looks(0).AlternativeHypo = 2
            If Looks(0).AlternativeHypo = 2 Then
              _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.HiBndZ(k)), _dateText)
              _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.LoBndZ(k)), _dateText)
              _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.LoBndZ(k)), _dateText)
              _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.HiBndZ(k)), _dateText)
            Else
              _rowValues(2) = ListSamples.FormatNumberValue(TenToMissing(.BE.LoBndZ(k)), _dateText)
              _rowValues(3) = ListSamples.FormatNumberValue(TenToMissing(.BFE.HiBndZ(k)), _dateText)
              _rowValues(4) = ListSamples.FormatNumberValue(TenToMissing(.BH.HiBndZ(k)), _dateText)
              _rowValues(5) = ListSamples.FormatNumberValue(TenToMissing(.BFH.LoBndZ(k)), _dateText)
            End If
            _rowValues(6) = tmpStr & ListSamples.FormatNumberValue(.InfoPropsAct(k), _propsActSuffix)
            tmpStr = StringTable.ReadString(1119611)
            ' A sentinel Z leaves the decision cell empty, and none of the bound comparisons below
            ' are made.
            If Looks(k).Z = -1.7E+308 Then
              tmpStr = ""
            Else
              If Looks(0).AlternativeHypo = 2 Then
                If Looks(k).Z > .BFH.HiBndZ(k) Then
                  If Looks(k).Z > .BE.HiBndZ(k) Then
                    tmpStr = StringTable.ReadString(1132169)
                  ElseIf Looks(k).Z < .BFE.LoBndZ(k) Then
                    tmpStr = StringTable.ReadString(1132200)
                  Else
                    tmpStr = StringTable.ReadString(1132231)
                  End If
                ElseIf Looks(k).Z < .BFE.LoBndZ(k) Then
                  If Looks(k).Z < .BH.LoBndZ(k) Then
                    tmpStr = StringTable.ReadString(1132258)
                  Else
                    tmpStr = StringTable.ReadString(1132289)
                  End If
                ElseIf Looks(k).Z < .BH.LoBndZ(k) Then
                  tmpStr = StringTable.ReadString(1132316)
                ElseIf Looks(k).Z > .BE.HiBndZ(k) Then
                  tmpStr = StringTable.ReadString(1132343)
                End If
              Else
                If Looks(k).Z < .BFH.LoBndZ(k) Then
                  If Looks(k).Z < .BE.LoBndZ(k) Then
                    tmpStr = StringTable.ReadString(1132169)
                  ElseIf Looks(k).Z > .BFE.HiBndZ(k) Then
                    tmpStr = StringTable.ReadString(1132200)
                  Else
                    tmpStr = StringTable.ReadString(1132231)
                  End If
                ElseIf Looks(k).Z > .BFE.HiBndZ(k) Then
                  If Looks(k).Z > .BH.HiBndZ(k) Then
                    tmpStr = StringTable.ReadString(1132258)
                  Else
                    tmpStr = StringTable.ReadString(1132289)
                  End If
                ElseIf Looks(k).Z > .BH.HiBndZ(k) Then
                  tmpStr = StringTable.ReadString(1132316)
                ElseIf Looks(k).Z < .BE.LoBndZ(k) Then
                  tmpStr = StringTable.ReadString(1132343)
                End If
              End If
            End If
            _rowValues(7) = tmpStr
            If t < k Then
              _rowValues(1) = ""
              _rowValues(7) = ""
            End If
            _rowValues(8) = ListSamples.FormatNumberValue(.TimeVal(k), _defaultText)
            AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(8), 0, _rowValues(6), 0, _rowValues(7), 0, _reportState, "", 0)
          End With
      End Select
    Next k

    ' Unlike the row prefix, this test does not depend on k, so it runs once after the loop. It
    ' needs the final analysis and NumLooks equal to InterimStageCount.
    If t = NumLooks And NumLooks = InterimStageCount Then
      tmpStr = StringTable.ReadString(1120034)
      ' The ratio is the last look's InfoVal(NumLooks) over Looks(0).InfoVal(NumLooks). For
      ' example, 180 over 200 gives 0.9, which is formatted with _propsActSuffix between the two
      ' fixed texts.
      AutoReportModule.AddFooterText(tmpStr & ListSamples.FormatNumberValue(Looks(NumLooks).InfoVal(NumLooks) / Looks(0).InfoVal(NumLooks), _propsActSuffix) & StringTable.ReadString(201514), 0, _reportState, 0)
    End If

    ' The layout is applied on every call, including one where no header or rows were written.
    AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
  End Sub

End Class
End Namespace
