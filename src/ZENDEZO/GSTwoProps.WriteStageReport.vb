' Writes one stage's summary block into the shared Output report. Design-wide settings come from
' _looks(0) and stage-specific values from _looks(n). Rows are appended in a fixed order: title,
' heading pair, stage count, skipped counts, stage number, alternative hypothesis string, entry
' names or a suppressed-details row, binding rows, threshold and information values.
' _looks(0).GSDesign (1 to 9) chooses which rows appear, together with counts and flags on BE, BH,
' BFE and BFH. The final layout call runs only after every row has been appended.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoProps


    ''' <summary>
    ''' The caller must supply an n that is a valid index into _looks, with _looks(n).BE set. S is
    ''' passed ByRef and is only ever assigned 0 here, so the caller always gets 0 back.
    ''' </summary>
    Private Sub WriteStageReport(n As Integer, ByRef S As Integer)

        ' S is cleared before any report call, so it already holds 0 if a later call throws.
        S = 0
        Dim j As Integer = 0

        ' This resets state, not just output: element 0 of _looks(n).BE.LoSpentCum is set to 0
        ' each time this stage's report is written.
        _looks(n).BE.LoSpentCum(0) = 0

        Dim k As Integer

        k = n
        j = 1
        ' The title is written before the headings and value rows, so it heads the block that the
        ' layout call at the end formats.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, Output)

        ' The two heading strings are read into an array and passed as two label/value pairs in a
        ' single call.
        Dim headings() As String = {StringTable.ReadString(449243), StringTable.ReadString(294819)}
        AutoReportModule.Invoke(headings(0), 0, headings(1), 0, Output)

        ' Every row reads design-level fields from _looks(0), not _looks(n), whichever stage is
        ' being reported.
        AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString, 0, Output, "", 0)
        ' A skipped row is written only when that entry's NumSkipped is above zero. Its value
        ' comes from a fixed panel slot: 58 for BE, 59 for BH, 60 for BFE and 61 for BFH. Designs
        ' 3 and 6 use a different BE label id (1118314) from designs 1, 2, 4 and 5 (1118261).
        ' Designs 6 and 9 use a different BFE label id (1118481) from designs 4, 5, 7 and 8
        ' (1118428). A GSDesign outside 1 to 9 writes no skipped rows.
        Select Case _looks(0).GSDesign
            Case 1
                If (_looks(0).BE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Output, "", 0)
            Case 2
                If (_looks(0).BE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Output, "", 0)
            Case 3
                If (_looks(0).BE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, Output, "", 0)
                If (_looks(0).BH.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, Output, "", 0)
            Case 4
                If (_looks(0).BE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Output, "", 0)
                If (_looks(0).BFE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Output, "", 0)
            Case 5
                If (_looks(0).BE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Output, "", 0)
                If (_looks(0).BFE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Output, "", 0)
            Case 6
                If (_looks(0).BE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, Output, "", 0)
                If (_looks(0).BH.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, Output, "", 0)
                If (_looks(0).BFE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, Output, "", 0)
                If (_looks(0).BFH.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, Output, "", 0)
            Case 7
                If (_looks(0).BFE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Output, "", 0)
            Case 8
                If (_looks(0).BFE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Output, "", 0)
            Case 9
                If (_looks(0).BFE.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, Output, "", 0)
                If (_looks(0).BFH.NumSkipped > 0) Then AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, Output, "", 0)
        End Select

        ' The stage number written here is the n argument itself. Its value is not checked against
        ' NumStages.
        AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, n.ToString, 0, Output, "", 0)

        ' AltHypoStr is written as a preformatted string with no number formatting.
        AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Output, "", 0)


        ' When _suppressDetails is nonzero, the per-design name rows are replaced by a single
        ' fixed label/value row.
        If _suppressDetails = 0 Then
            Select Case _looks(0).GSDesign
                Case 1
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Output, "", 0)
                Case 2
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Output, "", 0)
                Case 3
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, Output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, Output, "", 0)
                Case 4
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Output, "", 0)
                Case 5
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Output, "", 0)
                Case 6
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, Output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, Output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, Output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, Output, "", 0)
                Case 7
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Output, "", 0)
                Case 8
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Output, "", 0)
                Case 9
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, Output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, Output, "", 0)
            End Select
        Else
            ' The same two string ids are written for every design here, so no name fields are
            ' read.
            AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1127078), 0, Output, "", 0)
        End If


        ' Designs 1, 2 and 3 have empty cases and write no binding row. Designs 4, 5, 7 and 8 test
        ' only BFE.Binding: 0 selects value id 1115464, and any other value selects 1115479.
        Select Case _looks(0).GSDesign
            Case 1
            Case 2
            Case 3
            Case 4
                If (_looks(0).BFE.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                End If


            Case 7
                If (_looks(0).BFE.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                End If

            Case 5
                If (_looks(0).BFE.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                End If
            Case 8
                If (_looks(0).BFE.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                End If

            Case 6
                ' And is used, not AndAlso, so both flags are always read. With both flags 0, one
                ' combined row with value 1115464 is written. A mixed pair writes two rows under
                ' labels 1115502 and 1115547. For example, BFE.Binding=1 and BFH.Binding=0 gives
                ' 1115502 with 1115479, then 1115547 with 1115464.
                If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, Output, "", 0)

                ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                Else
                    ' This branch catches both flags equal to 1, and also any values other than 0
                    ' and 1. It writes one combined row with value 1115479.
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                End If
            Case 9
                ' Design 9 repeats the design 6 mapping exactly, including the two-row output for
                ' mixed flags.
                If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                End If

        End Select


        Dim sout As String
        ' Threshold is formatted with its own ThresholdFormat, while the information values below
        ' use _numberFormat.
        sout = ListSamples.FormatNumberValue(Threshold, ThresholdFormat)
        AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, sout, 0, Output, "", 0)
        ' On the last stage, two rows are written: InfoMaxVal(n) from _looks(0), then from
        ' _looks(n). On earlier stages, only the _looks(n) value appears, under a different label.
        ' For example, with NumStages=3, n=3 writes both rows and n=2 writes one row from
        ' _looks(2).InfoMaxVal(2).
        If n = _looks(0).NumStages Then
            AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(n), _numberFormat), 0, Output, "", 0)
            ' Both rows index InfoMaxVal with the same n, so the rows differ only in which _looks
            ' entry supplies the value.
            AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(n).InfoMaxVal(n), _numberFormat), 0, Output, "", 0)
        Else
            ' On intermediate stages, InfoMaxVal must have an entry at index n in _looks(n).
            AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(n).InfoMaxVal(n), _numberFormat), 0, Output, "", 0)
        End If
        ' This call comes after every AppendValues call so that it covers the whole block just
        ' written to Output. The long list of fixed numeric arguments is passed through unchanged.
        AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 1 / 4, 1 / 2, 1, 1 / 2, 1 / 2, 1 / 2, 1 / 2, 1 / 4, 1 / 4, 1 / 4, 1 / 2, 1 / 2)

    End Sub


End Class
End Namespace
