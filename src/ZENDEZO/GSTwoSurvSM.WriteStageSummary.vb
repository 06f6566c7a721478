' Writes a summary block into the shared report for analysis stage j. The block holds a title, the
' design heading, skipped-look counts and boundary names for the boundary sets that the GSDesign
' code selects, and binding notes. It then adds a formatted value, the information level and the
' stopping-rule text, and finishes with a keep-together layout. Everything is read from class
' state: _looks(0) carries design-wide settings, _looks(j) carries stage-specific values,
' _panelObjects supplies preformatted counts, and _report collects every row. The caller must have
' filled _looks at least up to index j before calling.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvSM

    'Global Variables local in scope

    'Subroutine local in scope
    Private Sub WriteStageSummary(ByVal j As Integer, ByRef rn As Integer)
        Dim stage As Integer, junk As Integer

        'Make table of spending
        rn = 0
        junk = 0
        ' Resets the first cumulative lower-spending entry of stage j's BE boundary before any
        ' output. Apart from rn and _summaryText, this is the only field this method assigns
        ' directly.
        _looks(j).BE.LoSpentCum(0) = 0.0#
        stage = j
        junk = 1
        ' Starts the block with a title from the string table; every later AppendValues adds a
        ' label/value row to the same _report.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, _report)
        Dim temp00(1) As String
        temp00(0) = "Analyses Data For "
        temp00(1) = "Design "
        ' The heading is passed as two pieces, with the first as label and the second as value.
        AutoReportModule.Invoke(temp00(0), 0, temp00(1), 0, _report)
        AutoReportModule.AppendValues(" (Num Stages = ", 0, _looks(0).NumStages.ToString, 0, _report, "", 0)

        ' The GSDesign code decides which boundary sets exist. Each set's skipped count is written
        ' only when it is above zero, and the count text comes from a fixed panel slot: 58 for BE,
        ' 59 for BH, 60 for BFE and 61 for BFH. For example, design 3 with BE.NumSkipped = 2 and
        ' BH.NumSkipped = 0 writes only the efficacy row from slot 58. A code outside 1 to 9 adds
        ' no row here.
        Select Case _looks(0).GSDesign
            Case 1
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues("Binding Efficacy - Number Skipped = ", 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
            Case 2
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues("Binding Efficacy - Number Skipped = ", 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
            Case 3
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues("Efficacy - Number Skipped = ", 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues("Harm - Number Skipped = ", 0, _panelObjects(59).V(0), 0, _report, "", 0)
                End If
            Case 4
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues("Binding Efficacy - Number Skipped = ", 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues("Non-binding Efficacy - Number Skipped = ", 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If
            Case 5
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues("Binding Efficacy - Number Skipped = ", 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues("Non-binding Efficacy - Number Skipped = ", 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If
            Case 6
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues("Efficacy - Number Skipped = ", 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues("Harm - Number Skipped = ", 0, _panelObjects(59).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BFH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues("Non-binding Harm - Number Skipped = ", 0, _panelObjects(61).V(0), 0, _report, "", 0)
                End If
            Case 7
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues("Non-binding Efficacy - Number Skipped = ", 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If
            Case 8
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues("Non-binding Efficacy - Number Skipped = ", 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If
            Case 9
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, _report, "", 0)
                End If
                If _looks(0).BFH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues("Non-binding Harm - Number Skipped = ", 0, _panelObjects(61).V(0), 0, _report, "", 0)
                End If
        End Select

        ' The row shows the stage index j, not the stage count; for j = 3 it pairs " Any Stage = "
        ' with "3".
        AutoReportModule.AppendValues(" Any Stage = ", 0, j.ToString, 0, _report, "", 0)
        AutoReportModule.AppendValues(My.Resources.STR_089, 0, _looks(0).AltHypoStr, 0, _report, "", 0)
        AutoReportModule.AppendValues(My.Resources.STR_048, 0, _looks(0).SM, 0, _report, "", 0)

        ' When _hideDetails is zero, one name row is written for each boundary set per design
        ' code, with the same set per code as the skipped-count block above. Any nonzero value
        ' replaces all of them with one fixed note.
        If _hideDetails = 0 Then
            Select Case _looks(0).GSDesign
                Case 1
                    AutoReportModule.AppendValues("Binding Efficacy", 0, _looks(0).BE.Name, 0, _report, "", 0)
                Case 2
                    AutoReportModule.AppendValues("Binding Efficacy", 0, _looks(0).BE.Name, 0, _report, "", 0)
                Case 3
                    AutoReportModule.AppendValues("Efficacy", 0, _looks(0).BE.Name, 0, _report, "", 0)
                    AutoReportModule.AppendValues("Harm", 0, _looks(0).BH.Name, 0, _report, "", 0)
                Case 4
                    AutoReportModule.AppendValues("Binding Efficacy", 0, _looks(0).BE.Name, 0, _report, "", 0)
                    AutoReportModule.AppendValues("Non-binding Efficacy", 0, _looks(0).BFE.Name, 0, _report, "", 0)
                Case 5
                    AutoReportModule.AppendValues("Binding Efficacy", 0, _looks(0).BE.Name, 0, _report, "", 0)
                    AutoReportModule.AppendValues("Non-binding Efficacy", 0, _looks(0).BFE.Name, 0, _report, "", 0)
                Case 6
                    AutoReportModule.AppendValues("Efficacy", 0, _looks(0).BE.Name, 0, _report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _report, "", 0)
                    AutoReportModule.AppendValues("Harm", 0, _looks(0).BH.Name, 0, _report, "", 0)
                    AutoReportModule.AppendValues("Non-binding Harm", 0, _looks(0).BFH.Name, 0, _report, "", 0)
                Case 7
                    AutoReportModule.AppendValues("Non-binding Efficacy", 0, _looks(0).BFE.Name, 0, _report, "", 0)
                Case 8
                    AutoReportModule.AppendValues("Non-binding Efficacy", 0, _looks(0).BFE.Name, 0, _report, "", 0)
                Case 9
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _report, "", 0)
                    AutoReportModule.AppendValues("Non-binding Harm", 0, _looks(0).BFH.Name, 0, _report, "", 0)
            End Select
        Else
            AutoReportModule.AppendValues(My.Resources.STR_690, 0, "No Stopping Boundaries Based on the Binding Hypotheses", 0, _report, "", 0)
        End If

        ' Designs 1 to 3 add no binding note. For designs 4, 5, 7 and 8, BFE.Binding = 0 selects
        ' the "upper or lower" wording and any other value selects "Upper".
        Select Case _looks(0).GSDesign
            Case 1
            Case 2
            Case 3
            Case 4, 7
                If _looks(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues("Non-binding Efficacy Boundaries are Non-Binding", 0, "Must Cross upper or lower if Framework is Crossed", 0, _report, "", 0)
                Else
                    AutoReportModule.AppendValues("Non-binding Efficacy Boundaries are Non-Binding", 0, "Must Cross Upper if Framework is Crossed", 0, _report, "", 0)
                End If
            Case 5, 8
                If _looks(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues("Non-binding Efficacy Boundaries are Non-Binding", 0, "Must Cross upper or lower if Framework is Crossed", 0, _report, "", 0)
                Else
                    AutoReportModule.AppendValues("Non-binding Efficacy Boundaries are Non-Binding", 0, "Must Cross Upper if Framework is Crossed", 0, _report, "", 0)
                End If
            Case 6, 9
                ' Designs 6 and 9 test BFE and BFH together. When exactly one of them is 1 and the
                ' other 0, two rows are written. Any other pair, for example both 1 or a value
                ' other than 0 or 1, falls to the final Else and its "Upper" wording.
                If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then

                    AutoReportModule.AppendValues("Non-binding Efficacy Boundaries are Non-Binding", 0, "Must Cross upper or lower if Framework is Crossed", 0, _report, "", 0)
                ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                    AutoReportModule.AppendValues("Non-Binding Efficacy Boundaries are Binding: Futility Boundaries are Non-Binding", 0, "Must Cross upper or lower if Framework is Crossed", 0, _report, "", 0)
                    AutoReportModule.AppendValues("Non-Binding Efficacy Boundaries are Non-Binding: Futility Boundaries are Binding", 0, "Must Cross Upper if Framework is Crossed", 0, _report, "", 0)
                ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                    AutoReportModule.AppendValues("Non-Binding Efficacy Boundaries are Binding: Futility Boundaries are Non-Binding", 0, "Must Cross Upper if Framework is Crossed", 0, _report, "", 0)
                    AutoReportModule.AppendValues("Non-Binding Efficacy Boundaries are Non-Binding: Futility Boundaries are Binding", 0, "Must Cross upper or lower if Framework is Crossed", 0, _report, "", 0)
                Else
                    AutoReportModule.AppendValues("Non-binding Efficacy Boundaries are Non-Binding", 0, "Must Cross Upper if Framework is Crossed", 0, _report, "", 0)
                End If
        End Select

        ' _lastValue is formatted with _powerFormat; both are set elsewhere in the class before
        ' this runs.
        AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_lastValue, _powerFormat), 0, _report, "", 0)

        ' At the final stage, where j equals NumStages, two information rows appear: one from
        ' _looks(0) and one from _looks(j), both read at index j. Earlier stages show only stage
        ' j's own value. For example, with 4 stages and j = 2, only _looks(2).InfoMaxVal(2) is
        ' written.
        If j = _looks(0).NumStages Then
            AutoReportModule.AppendValues("Maximum Information", 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(j), _diffFormat), 0, _report, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(j).InfoMaxVal(j), _diffFormat), 0, _report, "", 0)
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(j).InfoMaxVal(j), _diffFormat), 0, _report, "", 0)
        End If

        ' The stopping-rule description is rebuilt on every call from the look count and both
        ' spending settings. It is stored in _summaryText, so it remains readable after this
        ' method returns.
        _summaryText = GetDesignDescription(_numberOfLooks, _spendingAlpha, _spendingBeta)
        AutoReportModule.AppendValues("Type of Stopping Rules", 0, _summaryText, 0, _report, "", 0)

        ' Runs after every row has been appended and applies a keep-together layout to _report
        ' with left alignment, double precision and fixed sizing arguments.
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
