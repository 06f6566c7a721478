' Writes the summary section of _report for one stage, as labelled rows whose labels come from
' Reporting.StringTable by numeric key. The values come from _looks, _panelObjects, the stage
' argument and the formatting fields. Rows go in a fixed order: title, heading pair, stage count,
' skip notes, current stage, hypothesis and NIM, boundary names, binding status, cumulative spent
' and maximum information. _looks(0).GSDesign picks which of the BE, BH, BFE and BFH boundaries
' take part, and _reportMode decides whether names are listed. The keep-together layout call comes
' last, so every row has to be appended before it.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansNI


    ''' <summary>
    ''' stage indexes _looks and also InfoMaxVal, so both must hold an element at that index. cnt2
    ''' is ByRef, and nothing after its reset writes to it again, so the caller always gets back 0.
    ''' </summary>
    Private Sub WriteStageReport2(ByVal stage As Integer, ByRef cnt2 As Integer)

        cnt2 = 0
        Dim curStage As Integer
        Dim started As Integer

        started = 0

        ' Clears element 0 of LoSpentCum on this stage's look before any row is written, so
        ' calling this method changes shared look state and is not only output.
        _looks(stage).BE.LoSpentCum(0) = 0

        curStage = stage

        started = 1


        ' The title row is written first, so it heads every row appended below.
        Call Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(680020), 0, _report)

        ' VB declares the upper bound here, so St has two elements (0 and 1), one for each string
        ' passed to Invoke.
        Dim St(1) As String
        St(0) = Reporting.StringTable.ReadString(449243)
        St(1) = Reporting.StringTable.ReadString(294819)

        Call Reporting.AutoReportModule.Invoke(St(0), 0, St(1), 0, _report)

        ' The stage count always comes from the first look, _looks(0), whatever stage is being
        ' reported.
        Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString(), 0, _report, "", 0)


        ' Each boundary with NumSkipped > 0 adds one row, whose value is V(0) of a fixed panel
        ' object: 58 for BE, 59 for BH, 60 for BFE and 61 for BFH. Designs 3 and 6 label BE with
        ' key 1118314 instead of 1118261. Designs 6 and 9 label BFE with 1118481 instead of
        ' 1118428. For example, GSDesign = 4 with BE.NumSkipped = 2 and BFE.NumSkipped = 0 adds
        ' only the BE row. A GSDesign outside 1 to 9 adds no row here.
        Select Case _looks(0).GSDesign
            Case 1
                If _looks(0).BE.NumSkipped > 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
            Case 2
                If _looks(0).BE.NumSkipped > 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
            Case 3
                If _looks(0).BE.NumSkipped > 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BH.NumSkipped > 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, _report, "", 0)
                End If
            Case 4
                If _looks(0).BE.NumSkipped > 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If
            Case 5
                If _looks(0).BE.NumSkipped > 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If
            Case 6
                If _looks(0).BE.NumSkipped > 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BH.NumSkipped > 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BFH.NumSkipped > 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, _report, "", 0)
                End If
            Case 7
                If _looks(0).BFE.NumSkipped > 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If
            Case 8
                If _looks(0).BFE.NumSkipped > 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If
            Case 9
                If _looks(0).BFE.NumSkipped > 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BFH.NumSkipped > 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, _report, "", 0)
                End If
        End Select

        ' The row shows the stage argument itself, not a value read from _looks(stage).
        Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118595), 0, stage.ToString(), 0, _report, "", 0)
        Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, "", 0)
        Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, "", 0)


        ' With _reportMode = 0 the boundary names are listed by design. Any other value writes one
        ' fixed label and value pair instead, whatever the design.
        If _reportMode = 0 Then

            ' The boundary sets match the skip block: designs 1 and 2 use BE; 3 uses BE and BH; 4
            ' and 5 use BE and BFE; 6 uses all four; 7 and 8 use BFE; 9 uses BFE and BFH. Design 6
            ' writes its rows in the order BE, BFE, BH, BFH, which differs from the skip block's
            ' order of BE, BH, BFE, BFH.
            Select Case _looks(0).GSDesign
                Case 1
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)
                Case 2
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)
                Case 3
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _report, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _report, "", 0)
                Case 4
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _report, "", 0)
                Case 5
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _report, "", 0)
                Case 6
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _report, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _report, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _report, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _report, "", 0)
                Case 7
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _report, "", 0)
                Case 8
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _report, "", 0)
                Case 9
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _report, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _report, "", 0)
            End Select
        Else
            Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(792046), 0, Reporting.StringTable.ReadString(1127078), 0, _report, "", 0)

        End If

        ' Designs 1 to 3 write no binding row, since their Case branches are empty. Designs 4, 5,
        ' 7 and 8 write one row chosen by BFE.Binding. Designs 6 and 9 combine BFE and BFH.
        Select Case _looks(0).GSDesign

            Case 1
            Case 2
            Case 3
            Case 4, 7
                ' Only the value 0 selects value key 1115464. Any other Binding value, not only 1,
                ' selects 1115479.
                If _looks(0).BFE.Binding = 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115423), 0, Reporting.StringTable.ReadString(1115464), 0, _report, "", 0)
                Else
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115423), 0, Reporting.StringTable.ReadString(1115479), 0, _report, "", 0)
                End If
            Case 5, 8
                If _looks(0).BFE.Binding = 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115423), 0, Reporting.StringTable.ReadString(1115464), 0, _report, "", 0)
                Else
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115423), 0, Reporting.StringTable.ReadString(1115479), 0, _report, "", 0)
                End If
            Case 6, 9
                ' If both Binding values are 0, one shared row is written. If exactly one of them
                ' is 0 and the other is 1, two rows are written, labelled 1115502 and 1115547,
                ' each with its own status. For example, BFE = 1 and BFH = 0 gives 1115479 and
                ' then 1115464. Every other combination, including a value such as 2, falls to the
                ' single 1115479 row.
                If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115423), 0, Reporting.StringTable.ReadString(1115464), 0, _report, "", 0)
                ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115502), 0, Reporting.StringTable.ReadString(1115464), 0, _report, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115547), 0, Reporting.StringTable.ReadString(1115479), 0, _report, "", 0)
                ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115502), 0, Reporting.StringTable.ReadString(1115479), 0, _report, "", 0)
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115547), 0, Reporting.StringTable.ReadString(1115464), 0, _report, "", 0)
                Else
                    Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1115423), 0, Reporting.StringTable.ReadString(1115479), 0, _report, "", 0)
                End If
        End Select

        ' The cumulative spent value is formatted with _formatResult, while the information rows
        ' below use _maxFormat.
        Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(13457), 0, Reporting.ListSamples.FormatNumberValue(_cumulativeSpent, _formatResult), 0, _report, "", 0)

        ' At the final stage (stage equals NumStages) two rows are written: InfoMaxVal(stage) from
        ' _looks(0) and then from _looks(stage). Any earlier stage writes only the _looks(stage)
        ' value. For example, with NumStages = 3, stage 3 writes two rows and stage 2 writes one.
        If stage = _looks(0).NumStages Then
            Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1119108), 0, Reporting.ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(stage), _maxFormat), 0, _report, "", 0)
            Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1119167), 0, Reporting.ListSamples.FormatNumberValue(_looks(stage).InfoMaxVal(stage), _maxFormat), 0, _report, "", 0)
        Else
            Call Reporting.AutoReportModule.AppendValues(Reporting.StringTable.ReadString(1119230), 0, Reporting.ListSamples.FormatNumberValue(_looks(stage).InfoMaxVal(stage), _maxFormat), 0, _report, "", 0)
        End If


        ' Runs after every row is appended so that the whole block is covered. The block is
        ' left-aligned, and the numeric arguments are passed as given.
        Call Reporting.AutoReportModule.ApplyKeepTogetherLayout(_report,
                     Reporting.MatrixPrintHelpers.Defaults.Left,
                     True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.[Double],
                     1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
