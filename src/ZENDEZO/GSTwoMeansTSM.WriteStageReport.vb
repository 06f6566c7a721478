' Writes a report block for one look to the sheet held in _sheet. It first clears the first
' cumulative LoSpentCum entry of the look's BE boundary. It then writes a title and a heading
' pair, followed by label/value rows: stage count, skipped-boundary values, look number,
' hypothesis and SM text, mean type, boundary names or one detail row, binding settings, last
' value and maximum information. Design-wide settings come from _looks(0), while LoSpentCum and
' the per-look InfoMaxVal come from _looks(LookNum). The keep-together layout call comes after
' every row has been appended.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTSM

    ''' <summary>
    ''' LookNum must be a valid index into _looks and into each InfoMaxVal array read below.
    ''' ValuesExists is set to 0 on entry and never assigned again, so callers always receive 0.
    ''' </summary>
    Private Sub WriteStageReport(ByVal LookNum As Integer, ByRef ValuesExists As Integer)
        ValuesExists = 0
        Dim I As Integer = 0
        Dim J As Integer

        Dim C() As String

        ' Clears only element 0 of the selected look's BE LoSpentCum and leaves the other elements
        ' as they are. This happens before any row is written.
        _looks(LookNum).BE.LoSpentCum(0) = 0#
        J = LookNum
        I = 1

        ' The title is written first and the heading pair second, so both come before every
        ' appended row.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, _sheet)

        ' The two strings are packed into C and then passed to Invoke as separate arguments.
        C = {StringTable.ReadString(449243), StringTable.ReadString(294819)}
        AutoReportModule.Invoke(C(0), 0, C(1), 0, _sheet)

        AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString, 0, _sheet, "", 0)

        ' The design number decides which boundaries (BE, BH, BFE, BFH) are checked. A row appears
        ' only when that boundary's NumSkipped is positive. Its value comes from PanelObjects 58
        ' for BE, 59 for BH, 60 for BFE and 61 for BFH. A design outside 1 to 9 adds no row here.
        Select Case _looks(0).GSDesign
            Case 1
                If (_looks(0).BE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, _sheet, "", 0)
            Case 2
                If (_looks(0).BE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, _sheet, "", 0)
            Case 3
                ' When the design also includes BH (designs 3 and 6), the BE row uses label
                ' 1118314 instead of 1118261. BFE likewise uses 1118481 instead of 1118428 when
                ' BFH is present (designs 6 and 9). For example, design 4 with BE.NumSkipped = 2
                ' and BFE.NumSkipped = 0 writes only the BE row, labelled 1118261.
                If (_looks(0).BE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, PanelObjects(58).V(0), 0, _sheet, "", 0)
                If (_looks(0).BH.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, PanelObjects(59).V(0), 0, _sheet, "", 0)
            Case 4
                If (_looks(0).BE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, _sheet, "", 0)
                If (_looks(0).BFE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, _sheet, "", 0)
            Case 5
                If (_looks(0).BE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, _sheet, "", 0)
                If (_looks(0).BFE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, _sheet, "", 0)
            Case 6
                If (_looks(0).BE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, PanelObjects(58).V(0), 0, _sheet, "", 0)
                If (_looks(0).BH.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, PanelObjects(59).V(0), 0, _sheet, "", 0)
                If (_looks(0).BFE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, PanelObjects(60).V(0), 0, _sheet, "", 0)
                If (_looks(0).BFH.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, PanelObjects(61).V(0), 0, _sheet, "", 0)
            Case 7
                If (_looks(0).BFE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, _sheet, "", 0)
            Case 8
                If (_looks(0).BFE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, _sheet, "", 0)
            Case 9
                If (_looks(0).BFE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, PanelObjects(60).V(0), 0, _sheet, "", 0)
                If (_looks(0).BFH.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, PanelObjects(61).V(0), 0, _sheet, "", 0)
        End Select
        ' The look number is written with plain ToString, without ValueFormat.
        AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, LookNum.ToString, 0, _sheet, "", 0)

        AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _sheet, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(734634), 0, _looks(0).SM, 0, _sheet, "", 0)
        ' A tType of 0 selects value text 1135515, and any other value selects 1135606, under the
        ' same label.
        If MeanType.tType = 0 Then
            AutoReportModule.AppendValues(StringTable.ReadString(1135490), 0, StringTable.ReadString(1135515), 0, _sheet, "", 0)
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(1135490), 0, StringTable.ReadString(1135606), 0, _sheet, "", 0)
        End If
        ' Only DetailLevel 0 lists boundary names, and any other level writes one fixed row
        ' instead. Names follow the same design-to-boundary mapping and paired-label pattern as
        ' the skipped rows. Design 6 lists them in the order BE, BFE, BH, BFH.
        Select Case DetailLevel
            Case 0
                Select Case _looks(0).GSDesign
                    Case 1
                        AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _sheet, "", 0)
                    Case 2
                        AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _sheet, "", 0)
                    Case 3
                        AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _sheet, "", 0)
                        AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _sheet, "", 0)
                    Case 4
                        AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _sheet, "", 0)
                        AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _sheet, "", 0)
                    Case 5
                        AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _sheet, "", 0)
                        AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _sheet, "", 0)
                    Case 6
                        AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _sheet, "", 0)
                        AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _sheet, "", 0)
                        AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _sheet, "", 0)
                        AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _sheet, "", 0)
                    Case 7
                        AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _sheet, "", 0)
                    Case 8
                        AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _sheet, "", 0)
                    Case 9
                        AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _sheet, "", 0)
                        AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _sheet, "", 0)
                End Select
            Case Else
                AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1119039), 0, _sheet, "", 0)
        End Select

        ' Designs 1 to 3 add no binding row. Only designs that include BFE report binding.
        Select Case _looks(0).GSDesign
            Case 1
            Case 2
            Case 3
            Case 4, 7
                ' A Binding of 0 maps to text 1115464, and any nonzero value maps to 1115479, both
                ' under label 1115423.
                Select Case _looks(0).BFE.Binding
                    Case 0
                        AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _sheet, "", 0)
                    Case Else
                        AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _sheet, "", 0)
                End Select
            Case 5, 8
                ' This branch produces the same rows as designs 4 and 7.
                Select Case _looks(0).BFE.Binding
                    Case 0
                        AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _sheet, "", 0)
                    Case Else
                        AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _sheet, "", 0)
                End Select

            Case 6, 9
                ' Equal zero bindings give one combined row under label 1115423. The two mixed 0/1
                ' combinations split into rows labelled 1115502 for BFE and 1115547 for BFH. For
                ' example, BFE = 0 and BFH = 1 writes 1115502 with 1115464, then 1115547 with
                ' 1115479. The mixed branches test for exactly 1, so a pair such as BFE = 2 and
                ' BFH = 0 falls through to Else and prints the single 1115479 row.
                If (_looks(0).BFE.Binding = 0) And (_looks(0).BFH.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _sheet, "", 0)
                ElseIf (_looks(0).BFE.Binding = 0) And (_looks(0).BFH.Binding = 1) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, _sheet, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, _sheet, "", 0)
                ElseIf (_looks(0).BFE.Binding = 1) And (_looks(0).BFH.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, _sheet, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, _sheet, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _sheet, "", 0)
                End If
        End Select
        ' LastValue is formatted with ValueFormat, while the maximum-information values below use
        ' _maxValueFormat.
        AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(LastValue, ValueFormat), 0, _sheet, "", 0)
        ' At the final look (LookNum equal to NumStages), two rows show InfoMaxVal(LookNum), first
        ' from _looks(0) and then from _looks(LookNum). An earlier look shows only the per-look
        ' value, under a different label.
        If LookNum = _looks(0).NumStages Then
            AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(LookNum), _maxValueFormat), 0, _sheet, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(LookNum).InfoMaxVal(LookNum), _maxValueFormat), 0, _sheet, "", 0)
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(LookNum).InfoMaxVal(LookNum), _maxValueFormat), 0, _sheet, "", 0)
        End If
        ' Runs after all rows for this look have been appended to _sheet, and closes the block
        ' this method writes.
        AutoReportModule.ApplyKeepTogetherLayout(_sheet, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub

End Class
End Namespace
