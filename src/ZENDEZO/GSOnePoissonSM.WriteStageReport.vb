' Writes one stage's summary block into the shared report held in _heReport as label/value rows,
' appended in a fixed order through AutoReportModule. Design-wide settings come from
' _lookTypes(0): stage count, GSDesign, skip counts, names and Binding flags. Stage-specific
' figures come from _lookTypes(stage), skipped-look values from _panelObjects, and the cumulative
' figure from _cumulativeValue. GSDesign (1 to 9) decides which of BE, BH, BFE and BFH add rows in
' each section, and _exportMode swaps the name rows for one fixed row. The block ends with a
' keep-together layout call, so every row must be appended before it.
Option Strict Off
Option Explicit On

Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonSM

    Private Sub WriteStageReport(ByVal stage As Integer, ByRef CurrLine As Integer)
        ' CurrLine is passed by reference but only ever set to zero here, so the caller always
        ' gets 0 back; stage must be a valid index into _lookTypes and into InfoMaxVal.
        CurrLine = 0


        Dim I As Integer = 0
        Dim R0 As Integer
        ' Clears the first LoSpentCum entry of the chosen stage's BE before any row is written;
        ' every other use of _lookTypes below only reads it.
        _lookTypes(stage).BE.LoSpentCum(0) = 0
        R0 = stage
        I = 1
        ' The title goes in first so that every row appended afterwards falls under it.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, _heReport)
        Dim S(1) As String
        S = {StringTable.ReadString(449243), StringTable.ReadString(294819)}
        ' Writes a two-column header row whose two texts both come from StringTable.
        AutoReportModule.Invoke(S(0), 0, S(1), 0, _heReport)

        AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _lookTypes(0).NumStages.ToString, 0, _heReport, "", 0)

        ' A row is added only when the matching boundary has NumSkipped greater than zero, and a
        ' GSDesign outside 1 to 9 adds none. Panel objects 58, 59, 60 and 61 pair with BE, BH, BFE
        ' and BFH. The label also depends on the design: BE uses 1118261 for designs 1, 2, 4 and 5
        ' but 1118314 for 3 and 6, and BFE uses 1118428 for 4, 5, 7 and 8 but 1118481 for 6 and 9.
        Select Case _lookTypes(0).GSDesign
            Case 1
                If _lookTypes(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _heReport, "", 0)

                End If
            Case 2
                If _lookTypes(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _heReport, "", 0)
                End If
            Case 3
                If _lookTypes(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, _heReport, "", 0)
                End If
                If _lookTypes(0).BH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, _heReport, "", 0)
                End If
            Case 4
                If _lookTypes(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _heReport, "", 0)
                End If
                If _lookTypes(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _heReport, "", 0)
                End If
            Case 5
                If _lookTypes(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _heReport, "", 0)
                End If
                If _lookTypes(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _heReport, "", 0)
                End If
            Case 6
                If _lookTypes(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, _heReport, "", 0)
                End If
                If _lookTypes(0).BH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, _heReport, "", 0)
                End If
                If _lookTypes(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, _heReport, "", 0)
                End If
                If _lookTypes(0).BFH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, _heReport, "", 0)
                End If
            Case 7
                If _lookTypes(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _heReport, "", 0)
                End If
            Case 8
                If _lookTypes(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _heReport, "", 0)
                End If
            Case 9
                If _lookTypes(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, _heReport, "", 0)
                End If
                If _lookTypes(0).BFH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, _heReport, "", 0)
                End If
        End Select
        ' These three rows (stage number, AltHypoStr, NIM) are written for every design.
        AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, stage.ToString, 0, _heReport, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _lookTypes(0).AltHypoStr, 0, _heReport, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(734634), 0, _lookTypes(0).NIM, 0, _heReport, "", 0)


        ' With _exportMode zero, each boundary the design uses gets a name row, in design order;
        ' design 6, for example, writes four rows for BE, BFE, BH and BFH. Any other _exportMode
        ' value replaces them all with the single row below.
        If _exportMode = 0 Then
            Select Case _lookTypes(0).GSDesign
                Case 1
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _lookTypes(0).BE.Name, 0, _heReport, "", 0)
                Case 2
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _lookTypes(0).BE.Name, 0, _heReport, "", 0)
                Case 3
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _lookTypes(0).BE.Name, 0, _heReport, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _lookTypes(0).BH.Name, 0, _heReport, "", 0)
                Case 4
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _lookTypes(0).BE.Name, 0, _heReport, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _lookTypes(0).BFE.Name, 0, _heReport, "", 0)
                Case 5
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _lookTypes(0).BE.Name, 0, _heReport, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _lookTypes(0).BFE.Name, 0, _heReport, "", 0)
                Case 6
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _lookTypes(0).BE.Name, 0, _heReport, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _lookTypes(0).BFE.Name, 0, _heReport, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _lookTypes(0).BH.Name, 0, _heReport, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _lookTypes(0).BFH.Name, 0, _heReport, "", 0)
                Case 7
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _lookTypes(0).BFE.Name, 0, _heReport, "", 0)
                Case 8
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _lookTypes(0).BFE.Name, 0, _heReport, "", 0)
                Case 9
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _lookTypes(0).BFE.Name, 0, _heReport, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _lookTypes(0).BFH.Name, 0, _heReport, "", 0)
            End Select

        Else
            ' Both the label and the value of this row are fixed StringTable entries, whatever the
            ' design.
            AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1127078), 0, _heReport, "", 0)
        End If



        ' Designs 1 to 3 write no Binding row. Designs 4, 5, 7 and 8 take the same path and look
        ' only at BFE.Binding.
        Select Case _lookTypes(0).GSDesign
            Case 1
            Case 2
            Case 3
            Case 4, 7
                ' A Binding of zero picks value 1115464, and any nonzero value picks 1115479.
                If _lookTypes(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _heReport, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _heReport, "", 0)
                End If

            Case 5, 8
                If _lookTypes(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _heReport, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _heReport, "", 0)
                End If
            Case 6, 9
                ' Designs 6 and 9 check BFE and BFH together. If both are zero, one shared row is
                ' written with 1115464. If they differ, two rows under labels 1115502 and 1115547
                ' each show their own value; for example, BFE 0 with BFH 1 gives 1115464 then
                ' 1115479.
                If _lookTypes(0).BFE.Binding = 0 And _lookTypes(0).BFH.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _heReport, "", 0)
                ElseIf _lookTypes(0).BFE.Binding = 0 And _lookTypes(0).BFH.Binding = 1 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, _heReport, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, _heReport, "", 0)
                ElseIf _lookTypes(0).BFE.Binding = 1 And _lookTypes(0).BFH.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, _heReport, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, _heReport, "", 0)
                Else
                    ' Reached when both flags are 1, and also when either flag holds any value
                    ' other than 0 or 1, so those cases get the single 1115479 row.
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _heReport, "", 0)
                End If
        End Select

        Dim S1 As String
        S1 = StringTable.ReadString(13457)
        Dim Col As Integer = 0
        ' Col stays zero, so the label sits in the first column, and _powerFormat controls how the
        ' cumulative figure is printed.
        AutoReportModule.AppendValues(S1, Col, ListSamples.FormatNumberValue(_cumulativeValue, _powerFormat), 0, _heReport, "", 0)


        ' Only the final stage, where stage equals NumStages, gets two rows. With NumStages 3,
        ' stage 3 writes InfoMaxVal(3) from both _lookTypes(0) and _lookTypes(3), while stage 2
        ' writes one row from _lookTypes(2) under a different label.
        If stage = _lookTypes(0).NumStages Then
            AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_lookTypes(0).InfoMaxVal(stage), _deltaFormat), 0, _heReport, "", 0)
            ' Both final-stage values index InfoMaxVal by stage but read from different _lookTypes
            ' entries, and both use _deltaFormat.
            AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_lookTypes(stage).InfoMaxVal(stage), _deltaFormat), 0, _heReport, "", 0)
        Else
            ' Earlier stages show only their own entry, under label 1119230.
            AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_lookTypes(stage).InfoMaxVal(stage), _deltaFormat), 0, _heReport, "", 0)
        End If


        ' Lays out all the rows appended above as one block kept together, using left alignment
        ' and fixed spacing arguments, so any new row must be added before this call.
        AutoReportModule.ApplyKeepTogetherLayout(_heReport, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
