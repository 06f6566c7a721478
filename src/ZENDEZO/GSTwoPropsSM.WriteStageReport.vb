' Builds one stage's summary block in Report, as a title, a heading pair and then label/value
' rows. The rows come from design-wide settings in _looks(0) and stage values in _looks(stage),
' and the GSDesign code decides which of BE, BH, BFE and BFH are named. The block is finished by a
' keep-together layout call, which runs after every row has been appended. StringTable supplies
' each label and fixed text by numeric id, and AutoReportModule does the writing.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsSM

#Region " Class Data "

#End Region

  ''' <summary>
  ''' Sets result to 0 on every path and never changes it. stage is used as an index into _looks and
  ''' into InfoMaxVal, and is compared with NumStages, so it must be a valid index for both arrays.
  ''' Besides writing rows, the method also sets _looks(stage).BE.LoSpentCum(0) to 0.0, and callers
  ''' see that change afterwards.
  ''' </summary>
  Private Sub WriteStageReport(ByVal stage As Integer,
                 ByRef result As Integer)
    Dim cx As Integer
    result = 0
    Dim i As Integer

    i = 0
    _looks(stage).BE.LoSpentCum(0) = 0.0#

    cx = stage
    i = i + 1
    ' Writes the title alone, with no value, so it sits above the heading pair appended next.
    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, Report)
    Dim headings() As String = {StringTable.ReadString(449243), StringTable.ReadString(294819)}
    ' The two heading strings are passed as a label/value pair, matching the two-column shape of
    ' the AppendValues rows that follow.
    AutoReportModule.Invoke(headings(0), 0, headings(1), 0, Report)

    ' NumStages comes from _looks(0) rather than _looks(stage), because design-wide settings are
    ' read from element 0 throughout.
    AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString(), 0, Report, "", 0)

    ' Adds a row for a boundary only when its NumSkipped is above zero. Panel objects 58, 59, 60
    ' and 61 supply the values for BE, BH, BFE and BFH, and a GSDesign outside 1 to 9 adds nothing
    ' here. For example, GSDesign 6 with BE.NumSkipped = 2 and every other count at 0 writes one
    ' row. Cases 3 and 6 use a different BE label from cases 1, 2, 4 and 5, and cases 6 and 9 use
    ' a different BFE label from 4, 5, 7 and 8.
    Select Case _looks(0).GSDesign
      Case 1
        ' These types are 1-sided positive
        If _looks(0).BE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Report, "", 0)
        End If
      Case 2
        ' These types are 1-sided positive
        If _looks(0).BE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Report, "", 0)
        End If
      Case 3
        ' These types are 1-sided negative
        If _looks(0).BE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, Report, "", 0)
        End If
        If _looks(0).BH.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, Report, "", 0)
        End If

      Case 4
        ' These types have upper and lower limits, 2-sided
        If _looks(0).BE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Report, "", 0)
        End If
        If _looks(0).BFE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Report, "", 0)
        End If
      Case 5
        ' These types have upper and lower limits, 2-sided
        If _looks(0).BE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Report, "", 0)
        End If
        If _looks(0).BFE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Report, "", 0)
        End If
      Case 6
        ' These types have upper and lower limits, 2-sided
        If _looks(0).BE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, Report, "", 0)
        End If
        If _looks(0).BH.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, Report, "", 0)
        End If
        If _looks(0).BFE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, Report, "", 0)
        End If
        If _looks(0).BFH.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, Report, "", 0)
        End If
      Case 7
        ' These types have upper and lower limits, 2-sided
        If _looks(0).BFE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Report, "", 0)
        End If
      Case 8
        ' These types have upper and lower limits, 2-sided
        If _looks(0).BFE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Report, "", 0)
        End If
      Case 9

        ' These types have upper and lower limits, 2-sided
        If _looks(0).BFE.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, Report, "", 0)
        End If
        If _looks(0).BFH.NumSkipped > 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, Report, "", 0)
        End If
    End Select
    ' Reports the stage argument itself, not a value read from _looks.
    AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, stage.ToString(), 0, Report, "", 0)

    AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, "", 0)
    AutoReportModule.AppendValues(StringTable.ReadString(734634), 0, _looks(0).SM, 0, Report, "", 0)

    ' With OutputMode 0, writes the Name of each boundary that belongs to the design, using the
    ' same per-design label choices as the skipped rows above. With any other OutputMode, it
    ' writes one fixed label and text row instead.
    If OutputMode = 0 Then
      Select Case _looks(0).GSDesign
        Case 1
          AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
        Case 2
          AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
        Case 3
          AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, Report, "", 0)
        Case 4
          AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)
        Case 5
          AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)
        Case 6
          AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, Report, "", 0)
        Case 7
          AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)
        Case 8
          AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)
        Case 9
          AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, Report, "", 0)
      End Select
    Else
      AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1127078), 0, Report, "", 0)
    End If

    ' Binding rows are written only for designs 4 to 9, and cases 1, 2 and 3 write nothing. For 4,
    ' 5, 7 and 8, BFE.Binding = 0 selects text 1115464, and any other value selects 1115479.
    Select Case _looks(0).GSDesign  ' betas
      Case 1
      Case 2
      Case 3
      Case 4, 7
        If _looks(0).BFE.Binding = 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
        Else
          AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
        End If
      Case 5, 8
        If _looks(0).BFE.Binding = 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
        Else
          AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
        End If
      Case 6, 9
        ' When both values match and are 0, or when the last branch catches the rest, the row uses
        ' the combined label 1115423. Mixed 0 and 1 values give two rows with separate labels
        ' 1115502 and 1115547. For example, BFE.Binding = 0 and BFH.Binding = 1 gives two rows,
        ' while 1 and 1, or 2 and 0, falls to the last branch and gives one row with text 1115479.
        If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
        ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
        ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
          AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
          AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
        Else
          AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
        End If
    End Select

    ' _baseValue is formatted with _powerFormat, while the information values below use
    ' _deltaFormat.
    AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_baseValue, _powerFormat), 0, Report, "", 0)

    ' On the final stage, two rows are written: the InfoMaxVal(stage) of _looks(0) and then that
    ' of _looks(stage). Earlier stages write only the latter, under another label. For example,
    ' with NumStages = 3, stage 3 writes two rows and stage 2 writes one.
    If stage = _looks(0).NumStages Then
      AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(stage), _deltaFormat), 0, Report, "", 0)
      AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(stage).InfoMaxVal(stage), _deltaFormat), 0, Report, "", 0)
    Else
      AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(stage).InfoMaxVal(stage), _deltaFormat), 0, Report, "", 0)
    End If

    ' Runs after every row has been appended, with left alignment, double precision and fixed
    ' float spacing arguments.
    AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
  End Sub

End Class
End Namespace
