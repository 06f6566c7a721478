' Builds one stage's summary block in the report for this group-sequential design. It writes a
' title and a header pair, then label/value rows for stage count, skipped looks, stage number,
' alternative hypothesis and margin, boundary names, tail handling, cumulative spent value and
' information, and ends with a layout call. Design-wide settings such as GSDesign, NumStages and
' the boundary objects BE, BH, BFE and BFH come from _looks(0), while the per-stage information
' value comes from _looks(Stage). Three separate Select Case blocks branch on the same GSDesign
' codes 1 through 9, so a new design has to be added to all three. Rows appear in the report in
' the order the AppendValues calls run.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonNI

    '************************************************************************************
    '* Called to build up table showing boundary values, spent cumulative alpha and 
    '* expected number of events under the null/alt
    '************************************************************************************
    Private Sub WriteStageSummary(ByVal Stage As Integer, ByRef pNum As Integer)

        Dim StageNum As Integer
        Dim Found As Integer
        Dim TempArray() As String

        ' pNum is ByRef and reset here, so the caller's variable reads 0 after the call whatever
        ' it held before.
        pNum = 0

        ' Only the look for this stage is touched, and only element 0; the other LoSpentCum
        ' entries keep their existing values.
        _looks(Stage).BE.LoSpentCum(0) = 0 'Set first low value to = 0 to prevent ND error later on
        StageNum = Stage
        Found = 1

        ' The title is written before any row, so every row appended below follows it.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, _report)

        'Add Freq Header Row
        TempArray = New String() {StringTable.ReadString(449243), StringTable.ReadString(294819)}
        ' Both header strings are read into TempArray first and then passed together as the label
        ' and value of one header row.
        AutoReportModule.Invoke(TempArray(0), 0, TempArray(1), 0, _report)

        'Add Info 
        AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString, 0, _report, "", 0)

        'Now show boundaries and cumulative spent Type 2 errors
        Select Case _looks(0).GSDesign

            ' Designs 1 and 2 report skipped looks only for the BE boundary, with the first value
            ' of panel 58 as the row's value.
            Case 1 'One-sided futility (Lower)

                With _looks(0).BE
                    ' A skipped-looks row is written only when NumSkipped is positive; a count of
                    ' zero or less adds nothing.
                    If .NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                    End If
                End With

            Case 2 'One-sided Futility (Upper)

                With _looks(0).BE

                    If .NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                    End If

                End With

            ' Two-sided design 3 can add a second row for BH from panel 59, and its BE row uses
            ' label 1118314 rather than the 1118261 label used by designs 1, 2, 4 and 5.
            Case 3 'Two-sided

                With _looks(0).BE

                    If .NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                    End If

                End With

                With _looks(0).BH

                    If .NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, _report, "", 0)
                    End If

                End With

            ' Designs 4 and 5 run the same checks, pairing BE with BFE, whose value comes from
            ' panel 60.
            Case 4 'Two-sided Unequal

                With _looks(0).BE

                    If .NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                    End If

                End With

                With _looks(0).BFE

                    If .NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                    End If

                End With

            Case 5 'One-sided Efficacy (Lower)

                With _looks(0).BE

                    If .NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                    End If

                End With

                With _looks(0).BFE

                    If .NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                    End If

                End With

            ' Design 6 checks all four boundaries, each tied to its own panel from 58 to 61, so it
            ' can write up to four rows. Its BFE row uses label 1118481 instead of 1118428.
            Case 6 '3-point Design

                With _looks(0).BE

                    If .NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                    End If

                End With

                With _looks(0).BH

                    If .NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, _report, "", 0)
                    End If

                End With

                With _looks(0).BFE

                    If .NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                    End If

                End With

                With _looks(0).BFH

                    If .NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, _report, "", 0)
                    End If

                End With

            ' Designs 7 and 8 check only BFE, and design 9 only BFE and BFH, so skipped counts for
            ' BE and BH are never reported for them.
            Case 7 ' Non-binding Efficacy (Lower)

                With _looks(0).BFE

                    If .NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                    End If

                End With

            Case 8 ' Non-binding Efficacy (Upper)

                With _looks(0).BFE

                    If .NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                    End If

                End With

            Case 9 'Non-binding Efficacy 3-point Design

                With _looks(0).BFE

                    If .NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                    End If

                End With

                With _looks(0).BFH

                    If .NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, _report, "", 0)
                    End If

                End With
        End Select

        ' These three rows are written for every design, and the stage number shown is the Stage
        ' argument itself.
        AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, Stage.ToString, 0, _report, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, "", 0)
        ' The margin from _looks(0) is passed as stored, without the FormatNumberValue formatting
        ' used for the spent and information rows later.
        AutoReportModule.AppendValues(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, "", 0)

        'Add Reject region header
        If DetailLevel = 0 Then
            ' With DetailLevel 0, each boundary in the design gets its own row showing its Name.
            ' Any other DetailLevel takes the Else branch, which writes one fixed row instead.
            Select Case _looks(0).GSDesign

            Case 1
                AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)

            Case 2
                AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)

            ' Designs 3 and 6 label BE and BH with 1118743 and 1118818 rather than the 792413
            ' label used for BE in the other designs.
            Case 3
                AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _report, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _report, "", 0)

            Case 4
                AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _report, "", 0)

            Case 5
                AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _report, "", 0)

            ' Design 6 writes its four names in the order BE, BFE, BH, BFH, which differs from the
            ' order of the skipped-looks rows above.
            Case 6
                AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _report, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _report, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _report, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _report, "", 0)

            Case 7
                AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _report, "", 0)

            Case 8
                AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _report, "", 0)

            Case 9
                AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _report, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _report, "", 0)

            End Select
        Else
            ' Both label and value come from the string table, so no boundary name appears in the
            ' summary at a non-zero DetailLevel.
            AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1127078), 0, _report, "", 0)
        End If

        'Add Lower Boundary Tails Row
        Select Case _looks(0).GSDesign

        ' Designs 1, 2 and 3 match empty branches, so no tails row is written for them.
        Case 1 'One-sided futility (Lower)
            'Nothing

        Case 2

        Case 3

        ' Designs 4 and 7 write one row whose value depends on BFE.Binding: 0 selects string
        ' 1115464, and any other value selects 1115479.
        Case 4, 7 'Two-sided Unequal and Non-binding Efficacy (Lower)
            If _looks(0).BFE.Binding = 0 Then
                AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _report, "", 0)
            Else
                AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _report, "", 0)
            End If

        ' This branch repeats the one above for designs 5 and 8; only the grouping of design codes
        ' differs.
        Case 5, 8 'One-sided Efficacy (Lower) and Non-binding Efficacy (Upper)
            If _looks(0).BFE.Binding = 0 Then
                AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _report, "", 0)
            Else
                AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _report, "", 0)
            End If

        ' With two binding flags there are four outcomes. Both 0 gives one row with 1115464, and
        ' the Else gives one row with 1115479. A mixed pair gives two rows: for example
        ' BFE.Binding = 0 with BFH.Binding = 1 writes label 1115502 with 1115464, then label
        ' 1115547 with 1115479.
        Case 6, 9 '3-point Design and Non-binding Efficacy 3-point Design
            ' And does not short-circuit, so both Binding fields are always read. Any combination
            ' not matched by the first three tests, including values other than 0 and 1, reaches
            ' the Else.
            If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _report, "", 0)

            ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, _report, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, _report, "", 0)

            ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                ' This mixed case swaps the values of the previous branch, so each row's value
                ' still follows its own boundary: 1115502 follows BFE and 1115547 follows BFH.
                AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, _report, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, _report, "", 0)

            Else 'BFE.Binding=1 and BFH.Binding=1
                ' One combined row is written here, using the same label as the both-zero branch.
                AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _report, "", 0)

            End If

        End Select

        'Spent alpha
        AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(CumulativeSpent, ValueFormat), 0, _report, "", 0)

        'Info
        If Stage = _looks(0).NumStages Then
            'Max Information 
            AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(Stage), NumberFormat), 0, _report, "", 0)
            'Info 
            AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(Stage).InfoMaxVal(Stage), NumberFormat), 0, _report, "", 0)
        Else
            'Info 
            AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(Stage).InfoMaxVal(Stage), NumberFormat), 0, _report, "", 0)
        End If

        ' Runs once, after the spent row and the information rows have been appended. At the final
        ' stage, where Stage equals NumStages, two information rows come first: the maximum from
        ' _looks(0) and the stage's own value from _looks(Stage). Earlier stages get a single row
        ' with a different label.
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub 'WriteStageSummary

End Class
End Namespace
