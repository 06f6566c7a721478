' Writes a titled, two-column summary block for one stage into the shared report state
' _reportState. Every label comes from Reporting.StringTable by numeric key, and every value comes
' from Looks or panel objects. Looks(0) supplies design-wide settings: stage count, design code,
' hypothesis text, skipped counts, boundary names and binding flags. Looks(Stag) supplies the
' stage-specific values. The title and heading row are written before any AppendValues rows, and
' ApplyKeepTogetherLayout runs last, over the rows already appended.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvSM
    ''' <summary>
    ''' Stag selects the stage in Looks and is compared with Looks(0).NumStages to choose
    ''' final-stage or interim rows, so Looks(Stag) must exist. LineNum is only reset to zero for
    ''' the caller; nothing here advances it.
    ''' </summary>
    Private Sub WriteStageReport2(ByVal Stag As Integer, ByRef LineNum As Integer)
        LineNum = 0
        ' Clears the first cumulative entry of this stage's BE before any output is written, so
        ' calling this method changes model state as well as producing report rows.
        Looks(Stag).BE.LoSpentCum(0) = 0
        Call Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(680020), 0, _reportState)
        ' The two column headings are read once and passed as a pair to Invoke, which opens the
        ' block beneath the title.
        Dim Headings() As String = {Reporting.StringTable.ReadString(449243), Reporting.StringTable.ReadString(294819)}
        Call Reporting.AutoReportModule.Invoke(Headings(0), 0, Headings(1), 0, _reportState)
        ' The stage-count row is written for every design code, before any design-specific rows.
        Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118192), 0, Looks(0).NumStages.ToString(), 0, _reportState, "", 0)
        ' A skipped-count row appears only for the boundary objects a design code uses, and only
        ' when that object's NumSkipped is positive. Each row shows the first value of a fixed
        ' panel object: BE 58, BH 59, BFE 60, BFH 61. Designs 3 and 6 use a different BE label key
        ' than designs 1, 2, 4 and 5. Example: design 6 with BE.NumSkipped=2 and the other counts
        ' 0 gives one row, key 1118314 with panel 58. Codes outside 1–9 add nothing.
        Select Case Looks(0).GSDesign
            Case 1
                If Looks(0).BE.NumSkipped > 0 Then Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _reportState, "", 0)
            Case 2
                If Looks(0).BE.NumSkipped > 0 Then Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _reportState, "", 0)
            Case 3
                If Looks(0).BE.NumSkipped > 0 Then Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, _reportState, "", 0)
                If Looks(0).BH.NumSkipped > 0 Then Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, _reportState, "", 0)
            Case 4
                If Looks(0).BE.NumSkipped > 0 Then Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _reportState, "", 0)
                If Looks(0).BFE.NumSkipped > 0 Then Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _reportState, "", 0)
            Case 5
                If Looks(0).BE.NumSkipped > 0 Then Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _reportState, "", 0)
                If Looks(0).BFE.NumSkipped > 0 Then Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _reportState, "", 0)
            Case 6
                If Looks(0).BE.NumSkipped > 0 Then Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, _reportState, "", 0)
                If Looks(0).BH.NumSkipped > 0 Then Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, _reportState, "", 0)
                If Looks(0).BFE.NumSkipped > 0 Then Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, _reportState, "", 0)
                If Looks(0).BFH.NumSkipped > 0 Then Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, _reportState, "", 0)
            Case 7
                If Looks(0).BFE.NumSkipped > 0 Then Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _reportState, "", 0)
            Case 8
                If Looks(0).BFE.NumSkipped > 0 Then Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _reportState, "", 0)
            Case 9
                If Looks(0).BFE.NumSkipped > 0 Then Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, _reportState, "", 0)
                If Looks(0).BFH.NumSkipped > 0 Then Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, _reportState, "", 0)
        End Select
        ' Stage number, alternative-hypothesis text and NIM follow in a fixed order, regardless of
        ' design.
        Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118595), 0, Stag.ToString(), 0, _reportState, "", 0)
        Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, _reportState, "", 0)
        Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(734634), 0, Looks(0).NIM, 0, _reportState, "", 0)
        ' In ReportMode 0 each boundary object the design uses is listed by name. Any other mode
        ' writes a single fixed label/value row instead.
        If ReportMode = 0 Then
            ' The objects named here match those checked for skipped counts in the earlier Select.
            ' For example, design 9 lists BFE and BFH, design 7 or 8 lists BFE only, and design 3
            ' lists BE and BH with its own label keys.
            Select Case Looks(0).GSDesign
                Case 1
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, _reportState, "", 0)
                Case 2
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, _reportState, "", 0)
                Case 3
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118743), 0, Looks(0).BE.Name, 0, _reportState, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118818), 0, Looks(0).BH.Name, 0, _reportState, "", 0)
                Case 4
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, _reportState, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, _reportState, "", 0)
                Case 5
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, _reportState, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, _reportState, "", 0)
                Case 6
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118743), 0, Looks(0).BE.Name, 0, _reportState, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118893), 0, Looks(0).BFE.Name, 0, _reportState, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118818), 0, Looks(0).BH.Name, 0, _reportState, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118966), 0, Looks(0).BFH.Name, 0, _reportState, "", 0)
                Case 7
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, _reportState, "", 0)
                Case 8
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, _reportState, "", 0)
                Case 9
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118893), 0, Looks(0).BFE.Name, 0, _reportState, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118966), 0, Looks(0).BFH.Name, 0, _reportState, "", 0)
            End Select
        Else
            Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(792046), 0, Reporting.StringTable.ReadString(1127078), 0, _reportState, "", 0)
        End If
        ' Binding rows exist only for designs 4–9; cases 1, 2 and 3 are deliberately empty.
        ' Designs 4, 5, 7 and 8 read BFE.Binding alone: 0 selects value key 1115464, and any other
        ' value selects 1115479.
        Select Case Looks(0).GSDesign
            Case 1
            Case 2
            Case 3
            Case 4, 7
                If Looks(0).BFE.Binding = 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115423), 0, Reporting.StringTable.ReadString(1115464), 0, _reportState, "", 0)
                Else
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115423), 0, Reporting.StringTable.ReadString(1115479), 0, _reportState, "", 0)
                End If
            Case 5, 8
                If Looks(0).BFE.Binding = 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115423), 0, Reporting.StringTable.ReadString(1115464), 0, _reportState, "", 0)
                Else
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115423), 0, Reporting.StringTable.ReadString(1115479), 0, _reportState, "", 0)
                End If
            Case 6, 9
                ' Designs 6 and 9 combine both flags. When both are 0, a single combined row is
                ' written. Exactly one 0 and one 1 gives two rows, under separate labels, each
                ' showing its own setting: BFE=0, BFH=1 gives 1115502/1115464 then
                ' 1115547/1115479. Every other pair, including both 1 or a value such as 2, falls
                ' to the single row with 1115479.
                If Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115423), 0, Reporting.StringTable.ReadString(1115464), 0, _reportState, "", 0)
                ElseIf Looks(0).BFE.Binding = 0 And Looks(0).BFH.Binding = 1 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115502), 0, Reporting.StringTable.ReadString(1115464), 0, _reportState, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115547), 0, Reporting.StringTable.ReadString(1115479), 0, _reportState, "", 0)
                ElseIf Looks(0).BFE.Binding = 1 And Looks(0).BFH.Binding = 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115502), 0, Reporting.StringTable.ReadString(1115479), 0, _reportState, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115547), 0, Reporting.StringTable.ReadString(1115464), 0, _reportState, "", 0)
                Else
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115423), 0, Reporting.StringTable.ReadString(1115479), 0, _reportState, "", 0)
                End If
        End Select
        ' _probeValue is formatted with _powerKey; both are class fields, so this row reflects
        ' whatever they held when the method was called.
        Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(13457), 0, Reporting.ListSamples.FormatNumberValue(_probeValue, _powerKey), 0, _reportState, "", 0)
        ' At the final stage (Stag = NumStages), two rows show InfoMaxVal(Stag) taken from
        ' Looks(0) and from Looks(Stag). Earlier stages show only the Looks(Stag) value, under a
        ' different label. With NumStages=3, Stag=3 writes two rows and Stag=2 writes one.
        If Stag = Looks(0).NumStages Then
            Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1119108), 0, Reporting.ListSamples.FormatNumberValue(Looks(0).InfoMaxVal(Stag), _maxValSuffix), 0, _reportState, "", 0)
            Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1119167), 0, Reporting.ListSamples.FormatNumberValue(Looks(Stag).InfoMaxVal(Stag), _maxValSuffix), 0, _reportState, "", 0)
        Else
            Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1119230), 0, Reporting.ListSamples.FormatNumberValue(Looks(Stag).InfoMaxVal(Stag), _maxValSuffix), 0, _reportState, "", 0)
        End If
        ' The label is built from _currentStage, not Stag, and is kept in _summaryText, so it
        ' follows the class's current-stage field and remains available after this call returns.
        _summaryText = GetDesignLabel(_currentStage, _alphaLevel, _betaLevel)
        Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1132144), 0, _summaryText, 0, _reportState, "", 0)
        ' Runs after every row has been appended, so the keep-together layout applies to the
        ' complete block: title, headings and all the rows written above.
        Call Reporting.AutoReportModule.ApplyKeepTogetherLayout(_reportState, Reporting.MatrixPrintHelpers.Defaults.Left, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub
End Class
End Namespace
