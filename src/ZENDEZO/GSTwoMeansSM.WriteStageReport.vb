' Writes one stage's section of a group-sequential report into the shared Report object through
' AutoReportModule, taking every label from StringTable by numeric id. Design-wide settings come
' from _looks(0): the stage count, design code, hypothesis, SM, boundary names, skip counts and
' binding flags. The stage's own maximum information value comes from _looks(i). The section is
' built in a fixed order: title and header pair, stage count, skipped-boundary warnings, stage
' number, hypothesis and SM, boundary headings, binding lines, then totals and information values.
' A keep-together layout is applied last, and Report must already be set before the call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansSM

    ' This process prints a single stage.
    Private Sub WriteStageReport(ByVal i As Integer, ByRef RowCnt As Integer)
        ' Assumptions:
        '  Output record object has been set.

        ' Track series and sim ID
        Dim SimNo As Integer
        Dim Row As Integer
        ' RowCnt is passed ByRef, so the caller's counter is reset to zero on entry, and nothing
        ' later in this method changes it again.
        RowCnt = 0
        Row = 0

        ' Clears the first cumulative entry of this stage's BE LoSpentCum array before any output.
        ' This writes shared state rather than only reading it, so callers see the zero after the
        ' method returns.
        _looks(i).BE.LoSpentCum(0) = 0.0#

        SimNo = i
        Row = 1

        ' The title goes in first, and the header pair and every AppendValues line follow it in
        ' call order.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, Report)

        Dim t() As String
        ReDim t(1)
        t(0) = StringTable.ReadString(449243)
        t(1) = StringTable.ReadString(294819)
        ' ReDim t(1) gives exactly two slots, indices 0 and 1, which are passed to Invoke as the
        ' label and value pair.
        AutoReportModule.Invoke(t(0), 0, t(1), 0, Report)

        ' Print number of stages
        AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString, 0, Report, "", 0)

        ' Check for skipped boundary warnings.
        Select Case _looks(0).GSDesign
            ' Each design code checks only the boundaries it uses, and a warning line is added
            ' only when that boundary's NumSkipped is above zero. The panel object index stays
            ' tied to the boundary throughout: 58 for BE, 59 for BH, 60 for BFE and 61 for BFH,
            ' with V(0) supplying the value text. A GSDesign outside 1 to 9 adds no warning.
            Case 1
                ' One-Sided, Efficacy
                '   BE
                If _looks(0).BE.NumSkipped > 0 Then Call AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Report, "", 0)

            Case 2
                ' One Sided, Futility
                '    BH
                If _looks(0).BE.NumSkipped > 0 Then Call AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Report, "", 0)

            ' Designs 3 and 6 use BE message id 1118314, while designs 1, 2, 4 and 5 use 1118261,
            ' so the warning text depends on the design and not only on the boundary.
            Case 3
                ' Two Sided, Futility at Interim, Efficacy at End
                '   BE and BH
                If _looks(0).BE.NumSkipped > 0 Then Call AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, Report, "", 0)
                If _looks(0).BH.NumSkipped > 0 Then Call AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, Report, "", 0)

            Case 4
                ' Two Sided, Futility and Efficacy at Interim
                '   BE and BFE
                If _looks(0).BE.NumSkipped > 0 Then Call AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Report, "", 0)
                If _looks(0).BFE.NumSkipped > 0 Then Call AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Report, "", 0)

            Case 5
                ' Two Sided, Efficacy and Futility at Interim, Efficacy at End
                '   BE and BFE
                If _looks(0).BE.NumSkipped > 0 Then Call AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Report, "", 0)
                If _looks(0).BFE.NumSkipped > 0 Then Call AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Report, "", 0)

            Case 6
                ' Three Sided, Futility at Interim, Efficacy at End
                '   BE, BH, BFE, and BFH
                If _looks(0).BE.NumSkipped > 0 Then Call AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, Report, "", 0)
                If _looks(0).BH.NumSkipped > 0 Then Call AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, Report, "", 0)
                If _looks(0).BFE.NumSkipped > 0 Then Call AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, Report, "", 0)
                If _looks(0).BFH.NumSkipped > 0 Then Call AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, Report, "", 0)

            Case 7
                ' Efficacy Only
                '   BFE
                If _looks(0).BFE.NumSkipped > 0 Then Call AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Report, "", 0)

            Case 8
                ' Two Sided, Efficacy at Interim
                '   BFE
                If _looks(0).BFE.NumSkipped > 0 Then Call AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Report, "", 0)

            ' Design 9 shares BFE message id 1118481 with design 6, whereas designs 4, 5, 7 and 8
            ' use 1118428 for BFE.
            Case 9
                ' Two Sided, Futility at Interim
                '   BFE and BFH
                If _looks(0).BFE.NumSkipped > 0 Then Call AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, Report, "", 0)
                If _looks(0).BFH.NumSkipped > 0 Then Call AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, Report, "", 0)

        End Select

        ' Print stage number
        AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, i.ToString, 0, Report, "", 0)

        ' Print hypothesis and SM
        AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(734634), 0, _looks(0).SM, 0, Report, "", 0)

        ' Use different headings depending on cases.
        If ReportMode = 0 Then
            ' When ReportMode is zero, each boundary the design uses gets one line showing its
            ' Name under a design-specific label. Any other ReportMode replaces all of these lines
            ' with a single fixed label and value pair from the string table.
            Select Case _looks(0).GSDesign
                Case 1
                    ' One-Sided Efficacy
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)

                Case 2
                    ' One-Sided Futility
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)

                ' Designs 3 and 6 label BE with 1118743 instead of 792413. Design 6 lists its
                ' boundaries in the order BE, BFE, BH, BFH.
                Case 3
                    ' Two-Sided Futility at Interim, Efficacy at End
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, Report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, Report, "", 0)

                Case 4
                    ' Two Sided Futility and Efficacy at Interim
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)

                Case 5
                    ' Two Sided Futility and Efficacy at Interim, Efficacy at End
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)

                Case 6
                    ' Three-Sided Futility at Interim, Efficacy at End
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, Report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, Report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, Report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, Report, "", 0)

                Case 7
                    ' One-Sided Efficacy
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)

                Case 8
                    ' Two-Sided Efficacy
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)

                Case 9
                    ' Two-Sided Futility
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, Report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, Report, "", 0)

            End Select

        Else
            AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1127078), 0, Report, "", 0)
        End If

        ' Print boundary binding
        Select Case _looks(0).GSDesign
            ' Designs 1 to 3 print no binding line at all; only designs that use BFE report a
            ' Binding flag.
            Case 1, 2, 3
                ' BE and BH
                ' No Action Needed.
            Case 4, 7
                ' BE and BFE/(BFE)
                If _looks(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
                End If

            ' Gives the same output as the 4 and 7 branch. A Binding of 0 selects value 1115464,
            ' and any other value selects 1115479, both under label 1115423.
            Case 5, 8
                ' BE and BFE/(BFE)
                If _looks(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
                End If

            Case 6, 9
                ' When both flags are equal, they collapse into one combined line under 1115423.
                ' Mixed flags print two lines, with label 1115502 carrying BFE's value and label
                ' 1115547 carrying BFH's value. For example, BFE.Binding = 1 and BFH.Binding = 0
                ' gives 1115502 with 1115479, then 1115547 with 1115464. The Else branch catches
                ' every pair not matched above, including 1 and 1 and any value other than 0 or 1,
                ' and prints the nonzero form.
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

        ' Print total and maximum information values
        AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(RunningTotal, TotalFormat), 0, Report, "", 0)
        ' RunningTotal, printed just above, is read from the class as it stands and is not updated
        ' here. The last stage prints two maximum information lines, the value from _looks(0) and
        ' the value from _looks(i), both indexed by i. Earlier stages print only the _looks(i)
        ' value, under a different label. For example, with NumStages = 3, i = 3 prints both
        ' lines, while i = 2 prints only _looks(2).InfoMaxVal(2).
        If i = _looks(0).NumStages Then
            AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(i), MaxValFormat), 0, Report, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(i).InfoMaxVal(i), MaxValFormat), 0, Report, "", 0)
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(i).InfoMaxVal(i), MaxValFormat), 0, Report, "", 0)
        End If

        ' Called after every AppendValues call, so the layout takes in the full stage block just
        ' built.
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
