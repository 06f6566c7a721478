' Builds the design-settings table for one stage of a report and writes it into the shared _report
' document as label/value rows. A single routine reads the design settings from _looks(0),
' per-stage values from _looks(bb), and entered values from _panelObjects. The GSDesign code (1 to
' 9) decides which of the BE, BH, BFE and BFH boundary rows appear. Every row goes through
' AutoReportModule, with its label taken from StringTable. The title and header are written first
' and the layout call comes last, so the rows land in the order shown.
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports TXTextControl
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvNI


    ''' <summary>
    ''' bb is the stage being reported and must be a valid index into _looks and into InfoMaxVal.
    ''' SelStartA0 is set to 0 on entry and nowhere else here, so the caller always gets 0 back.
    ''' </summary>
    Private Sub WriteStageReport3(ByVal bb As Integer, ByRef SelStartA0 As Integer)

        '****************************************************************************************
        '*                                                                                      *
        '*                         WriteStageReport3 Subprogram                                 *
        '*                                                                                      *
        '****************************************************************************************

        SelStartA0 = 0
        Dim I As Integer
        I = 0
        ' Zeroes the first cumulative entry for the reported stage before any row is written, a
        ' change to shared state that stays after the report is built.
        _looks(bb).BE.LoSpentCum(0) = 0.0
        Dim ii As Integer
        ' ii equals bb from here on; it supplies the stage-number row and the indexes used for the
        ' information rows near the end.
        ii = bb
        I = 1
        ' The title must come before the header row, because AutoReportModule appends in call
        ' order.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, _report)
        Dim HeadStr(1) As String
        ' The first heading holds two labels separated by a <tab> marker, and the second heading
        ' is for the value column; s2 only refers to this same array.
        HeadStr(0) = "Parameters<tab>Design Information"
        HeadStr(1) = "Value"
        Dim s2() As String
        s2 = HeadStr
        AutoReportModule.Invoke(s2(0), 0, s2(1), 0, _report)
        ' The stage-count row is written for every design.
        AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString, 0, _report, "", 0) '#
        ' Writes a skipped-looks row for each boundary whose NumSkipped is above 0, choosing
        ' boundaries by design: 1–2 use BE; 3 uses BE and BH; 4–5 use BE and BFE; 6 uses all four;
        ' 7–8 use BFE; 9 uses BFE and BFH. For example, design 4 with BE.NumSkipped = 0 and
        ' BFE.NumSkipped = 2 writes one row, valued from _panelObjects(60). Any other GSDesign
        ' value adds nothing.
        Select Case _looks(0).GSDesign
            Case 1
                If (_looks(0).BE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
            Case 2
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _report, "", 0)
                End If
            ' Designs 3, 6 and 9 use separate label strings for the BE and BFE rows, paired with
            ' the extra H-boundary rows.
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
        ' Since ii equals bb, this row shows the stage number passed in.
        AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, ii.ToString, 0, _report, "", 0) '#
        AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _report, "", 0) 'Alt Hypothesis
        AutoReportModule.AppendValues(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _report, "", 0)
        ' When details are not suppressed, each boundary's Name gets a row, using the same design
        ' grouping as the skipped rows above. Otherwise one fixed row replaces all of them.
        If SuppressDetails = 0 Then
            Select Case _looks(0).GSDesign
                Case 1
                    'Sample size method or Non-inf Margin
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)
                Case 2
                    'Sample size method or Non-inf Margin
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)
                Case 3
                    'Sample size method or Non-inf Margin
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _report, "", 0)
                Case 4
                    'Sample size method or Non-inf Margin
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _report, "", 0)
                Case 5
                    'Sample size method or Non-inf Margin
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _report, "", 0)
                ' Design 6 writes its four rows in the order BE, BFE, BH, BFH, which differs from
                ' the order of its skipped-looks rows above.
                Case 6
                    'Sample size method or Non-inf Margin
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
            'Power
            AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1127078), 0, _report, "", 0)
        End If

        ' Binding rows. Designs 1–3 write none. Designs 4, 5, 7 and 8 look only at BFE.Binding: 0
        ' picks one value text and any other value picks the other.
        Select Case _looks(0).GSDesign
            Case 1, 2, 3
            Case 4, 7
                If _looks(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _report, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _report, "", 0)
                End If
            Case 5, 8
                If _looks(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _report, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _report, "", 0)
                End If
            Case 6, 9
                ' For designs 6 and 9, both flags at 0 give one combined row, and one flag at 0
                ' with the other at 1 gives two separate rows. For example, BFE = 0 and BFH = 1
                ' writes the first row with the text used for 0 and the second with the text used
                ' for nonzero. Any other pair, such as both 1, falls to the single-row Else.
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

        ' The Alpha row uses a literal label rather than a StringTable entry. RunningTotal is
        ' formatted through the Object temp8 and then assigned back with CDbl, so it must stay
        ' convertible to Double.
        Dim s As String = "Alpha"
        Dim MaxCol2 As Integer = 0
        Dim temp8 As Object = RunningTotal
        Dim ss As String = ListSamples.FormatNumberValue(temp8, ValueFormat)
        RunningTotal = CDbl(temp8)
        AutoReportModule.AppendValues(s, MaxCol2, ss, 0, _report, "", 0)
        ' At the final stage two rows are written, read from _looks(0) and from _looks(ii), both
        ' at index ii. For example, with NumStages 3 and bb 3 they read _looks(0).InfoMaxVal(3)
        ' and _looks(3).InfoMaxVal(3). At bb 2 only _looks(2).InfoMaxVal(2) is written.
        If bb = _looks(0).NumStages Then
            AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(ii), NumberFormat), 0, _report, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(ii).InfoMaxVal(ii), NumberFormat), 0, _report, "", 0)
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(ii).InfoMaxVal(bb), NumberFormat), 0, _report, "", 0) 'Max Info
        End If
        ' BoundaryLabel is a shared field, so building the description here also changes it for
        ' other code, besides supplying the value of the next row.
        BoundaryLabel = BuildDescription(Decimals, Alpha, Beta)
        AutoReportModule.AppendValues(StringTable.ReadString(1132144), 0, BoundaryLabel, 0, _report, "", 0)

        ' Runs once after all rows are appended, with fixed layout arguments, so any row added
        ' later must go above this call to be covered by it.
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub


End Class
End Namespace
