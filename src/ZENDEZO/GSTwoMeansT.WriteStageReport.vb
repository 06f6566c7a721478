' Builds the report block for one stage as label/value rows in _report, taking design-wide
' settings from _looks(0) and stage-specific values from _looks(stage). Rows are written in a
' fixed order: title and headings, stage count, skipped rows, stage number, hypothesis and
' mean-type rows, names or a fixed mode row, binding rows, the accumulated value, and
' maximum-value rows. Which optional rows appear depends on _looks(0).GSDesign and on the
' NumSkipped and Binding fields of the BE, BH, BFE and BFH members. A layout call then closes the
' block.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansT

    ''' <summary>
    ''' stage indexes both _looks and each InfoMaxVal array, so it must be within range for both. A
    ''' GSDesign value outside 1 to 9 adds none of the design-specific rows.
    ''' </summary>
    Private Sub WriteStageReport(ByVal stage As Integer, ByRef lRow As Integer)

        ' No append below advances lRow, so the caller always gets 0 back in it.
        lRow = 0
        ' This changes the stage data rather than adding a report row: the first LoSpentCum entry
        ' of this stage's BE is zeroed every time the report is written.
        _looks(stage).BE.LoSpentCum(0) = 0

        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, _report)

        ' The two headings go out as a single label/value pair, so they share the same row layout
        ' as every data row below.
        Dim ColHead() As String = {StringTable.ReadString(449243), StringTable.ReadString(294819)}
        AutoReportModule.Invoke(ColHead(0), 0, ColHead(1), 0, _report)

        ' _looks(0) is used for the stage count and the other design-wide settings, even when
        ' stage is not 0.
        AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString(), 0, _report, "", 0)

        ' Each member pairs with a fixed panel value: BE with 58, BH with 59, BFE with 60 and BFH
        ' with 61. A row is written only when that member's NumSkipped is positive. For example,
        ' design 6 with BE.NumSkipped=2, BH=0, BFE=1 and BFH=0 yields two rows, using labels
        ' 1118314 and 1118481.
        Select Case _looks(0).GSDesign
            Case 1
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If

            Case 2
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If

            ' Designs 3, 6 and 9 use a different label set (1118314, 1118481) than designs 1, 2,
            ' 4, 5, 7 and 8 (1118261, 1118428) for the same members.
            Case 3
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, _report, "", 0)
                End If

            Case 4
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If

            Case 5
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If

            Case 6
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BFH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, _report, "", 0)
                End If

            Case 7
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If

            Case 8
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If

            Case 9
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BFH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, _report, "", 0)
                End If
        End Select

        AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, stage.ToString(), 0, _report, "", 0)

        AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, "", 0)
        ' The label stays the same; only the value string changes, with one text for tType 0 and
        ' another for any other value.
        If _meanType.tType = 0 Then
            AutoReportModule.AppendValues(StringTable.ReadString(1135490), 0, StringTable.ReadString(1135515), 0, _report, "", 0)
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(1135490), 0, StringTable.ReadString(1135606), 0, _report, "", 0)

        End If

        ' When _reportMode is 0, the member names are listed. Any other mode writes one fixed
        ' label/value row instead of names.
        If _reportMode = 0 Then
            ' Labels follow the same grouping as the skipped rows: designs 3, 6 and 9 use 1118743
            ' and 1118893 for BE and BFE, and the other designs use 792413 and 793378.
            Select Case _looks(0).GSDesign
                Case 1
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)

                Case 2
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)

                Case 3
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _report, "", 0)

                Case 4
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _report, "", 0)

                Case 5
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _report, "", 0)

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
            AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1119039), 0, _report, "", 0)
        End If

        ' Designs 1 to 3 write no binding row because their Case bodies are empty. Designs 4, 5, 7
        ' and 8 look only at BFE.Binding, where 0 gives one value text and any other value gives
        ' the other.
        Select Case _looks(0).GSDesign
            Case 1
            Case 2
            Case 3
            Case 4, 7
                If _looks(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _report, "", 0)
                Else : AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _report, "", 0)
                End If
            Case 5, 8
                If _looks(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _report, "", 0)
                Else : AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _report, "", 0)

                End If

            ' A mixed binding writes two rows, one for each member. For example, BFE.Binding=0 and
            ' BFH.Binding=1 gives label 1115502 with value 1115464, then label 1115547 with value
            ' 1115479.
            Case 6, 9
                ' And evaluates both comparisons every time. The final Else covers both members at
                ' 1, and also any value other than 0 or 1 (for example BFE.Binding=2), which
                ' always produces the single 1115479 row.
                If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _report, "", 0)
                ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, _report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, _report, "", 0)
                ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, _report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, _report, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _report, "", 0)
                End If
        End Select

        ' _accumulatedValue does not depend on stage, so it prints the same number for every stage
        ' report.
        AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_accumulatedValue, PowerFormat), 0, _report, "", 0)

        ' The final stage adds the design-wide maximum from _looks(0) ahead of this stage's own
        ' value. For example, with NumStages=3, stage 3 writes _looks(0).InfoMaxVal(3) and
        ' _looks(3).InfoMaxVal(3), while stage 2 writes only _looks(2).InfoMaxVal(2).
        If stage = _looks(0).NumStages Then
            AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(stage), MaxValFormat), 0, _report, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(stage).InfoMaxVal(stage), MaxValFormat), 0, _report, "", 0)
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(stage).InfoMaxVal(stage), MaxValFormat), 0, _report, "", 0)
        End If

        ' The layout call runs after every row has been appended. Any row added below this point
        ' would come after the layout has been applied.
        Call AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double,
                             1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub
End Class
End Namespace
