' Writes one stage's summary block into the shared Report, as rows of labels and values read from
' StringTable entries. It first clears this stage's first BE.LoSpentCum entry. It then writes the
' rows in a fixed order: title and headings, stage count, skipped-look counts, stage number,
' alternative hypothesis, boundary names, binding status, running total and InfoMaxVal values. A
' keep-together layout is applied at the end. Which rows appear depends on Looks(0).GSDesign
' (cases 1 to 9) and on Mode, both read from class state.
Imports TXTextControl
Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoisson

  ''' <summary>
  ''' jstg selects the stage whose Looks entry supplies LoSpentCum and InfoMaxVal, while design
  ''' settings and boundary objects are read from Looks(0).
  ''' </summary>
  Private Sub ReportStage(ByVal jstg As Integer, ByRef Row As Integer)
    Dim TmpSt As String = ""

    Dim temp As String

    ' Nothing else in the method writes Row, so the caller's variable always comes back as 0.
    Row = 0

    ' This changes shared state whether or not any row is written: only index 0 of this stage's BE
    ' array is cleared, and the other entries keep their values.
    Looks(jstg).BE.LoSpentCum(0) = 0.0

    ' Rows land in the report in the order of these calls, so moving a call moves its row.
    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, Report)
    Dim Titles() As String = {StringTable.ReadString(449243), StringTable.ReadString(294819)}
    AutoReportModule.Invoke(Titles(0), 0, Titles(1), 0, Report)

    AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, Looks(0).NumStages.ToString, 0, Report, "", 0)

    ' A skipped-count row is written for a boundary only when that boundary's NumSkipped is above
    ' zero. Each boundary has its own panel: 58 for BE, 59 for BH, 60 for BFE and 61 for BFH.
    Select Case Looks(0).GSDesign
      Case 1
        If Looks(0).BE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, Report, "", 0)
        End If

      Case 2
        If Looks(0).BE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, Report, "", 0)
        End If

      ' Designs that also carry BH (3 and 6) use a different BE label entry than designs 1, 2, 4
      ' and 5.
      Case 3
        If Looks(0).BE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, PanelObjects(58).V(0), 0, Report, "", 0)
        End If
        If Looks(0).BH.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, PanelObjects(59).V(0), 0, Report, "", 0)
        End If

      Case 4
        If Looks(0).BE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, Report, "", 0)
        End If
        If Looks(0).BFE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, Report, "", 0)
        End If

      Case 5
        If Looks(0).BE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, Report, "", 0)
        End If
        If Looks(0).BFE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, Report, "", 0)
        End If

      ' Design 6 checks all four boundaries in the order BE, BH, BFE, BFH. Its BFE label differs
      ' from designs 4, 5, 7 and 8, and matches design 9.
      Case 6
        If Looks(0).BE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, PanelObjects(58).V(0), 0, Report, "", 0)
        End If
        If Looks(0).BH.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, PanelObjects(59).V(0), 0, Report, "", 0)
        End If
        If Looks(0).BFE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, PanelObjects(60).V(0), 0, Report, "", 0)
        End If
        If Looks(0).BFH.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, PanelObjects(61).V(0), 0, Report, "", 0)
        End If

      Case 7
        If Looks(0).BFE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, Report, "", 0)
        End If

      Case 8
        If Looks(0).BFE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, Report, "", 0)
        End If

      Case 9
        If Looks(0).BFE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, PanelObjects(60).V(0), 0, Report, "", 0)
        End If
        If Looks(0).BFH.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, PanelObjects(61).V(0), 0, Report, "", 0)
        End If
    End Select

    ' This row shows the stage being reported (jstg), while the earlier row shows the total stage
    ' count from Looks(0).NumStages.
    AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, jstg.ToString, 0, Report, "", 0)   'stage # of analysis

    AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Report, "", 0) 'Alternative Hypotheses

    ' With Mode = 0, one name row is written for each boundary the design uses. Any other Mode
    ' writes a single fixed label/value pair in place of all boundary names.
    If Mode = 0 Then
      Select Case Looks(0).GSDesign
        Case 1
          AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, Report, "", 0)
        Case 2
          AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, Report, "", 0)
        Case 3
          ' When BH is present, BE and BH get their own label entries instead of the shared one
          ' used by designs 1, 2, 4 and 5.
          AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, Looks(0).BE.Name, 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, Looks(0).BH.Name, 0, Report, "", 0)
        Case 4
          AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, Report, "", 0)
        Case 5
          AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, Report, "", 0)
        Case 6
          AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, Looks(0).BE.Name, 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, Looks(0).BFE.Name, 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, Looks(0).BH.Name, 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, Looks(0).BFH.Name, 0, Report, "", 0)
        Case 7
          AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, Report, "", 0)
        Case 8
          AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, Report, "", 0)
        Case 9
          AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, Looks(0).BFE.Name, 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, Looks(0).BFH.Name, 0, Report, "", 0)
      End Select
    Else
      AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1127078), 0, Report, "", 0)
    End If

    ' Designs 1 to 3 write no binding row; only designs that use BFE report it.
    Select Case Looks(0).GSDesign

      Case 1

      Case 2

      Case 3

      Case 4, 7
        ' Only Binding = 0 picks the first value entry; any other value, not just 1, writes the
        ' second.
        If Looks(0).BFE.Binding = 0 Then    'Non-Binding
          AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
        Else
          AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
        End If

      Case 5, 8
        If Looks(0).BFE.Binding = 0 Then    'Non-Binding
          AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
        Else
          AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
        End If

      ' Both zero gives one combined row. Mixed values give two rows, one for BFE and one for BFH;
      ' for example, BFE = 0 and BFH = 1 writes BFE with the first value and BFH with the second.
      ' Both 1, or any value other than 0 or 1, falls to the single combined row with the second
      ' value.
      Case 6, 9
        If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
        ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
        ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
        Else
          AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
        End If
    End Select

    TmpSt = StringTable.ReadString(13457)
    ' RunningTotal and TotalFormat are class state, so this row reflects whatever total is current
    ' when the method is called.
    temp = ListSamples.FormatNumberValue(RunningTotal, TotalFormat)
    AutoReportModule.AppendValues(TmpSt, 0, temp, 0, Report, "", 0)

    ' Example: with NumStages = 3 and jstg = 3, two rows are written, from Looks(0).InfoMaxVal(3)
    ' and from Looks(3).InfoMaxVal(3). With jstg = 2, only one row is written, from
    ' Looks(2).InfoMaxVal(2), using a different label entry.
    If jstg = Looks(0).NumStages Then
      TmpSt = StringTable.ReadString(1119108)
      temp = ListSamples.FormatNumberValue(Looks(0).InfoMaxVal(jstg), MaxValFormat)
      AutoReportModule.AppendValues(TmpSt, 0, temp, 0, Report, "", 0)

      TmpSt = StringTable.ReadString(1119167)
      temp = ListSamples.FormatNumberValue(Looks(jstg).InfoMaxVal(jstg), MaxValFormat)
      AutoReportModule.AppendValues(TmpSt, 0, temp, 0, Report, "", 0)
    Else
      TmpSt = StringTable.ReadString(1119230)
      temp = ListSamples.FormatNumberValue(Looks(jstg).InfoMaxVal(jstg), MaxValFormat)
      AutoReportModule.AppendValues(TmpSt, 0, temp, 0, Report, "", 0)
    End If

    ' This runs after every row of the block has been written, so the layout is applied to the
    ' finished block; the numeric arguments are passed exactly as given.
    AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

  End Sub

End Class
End Namespace
