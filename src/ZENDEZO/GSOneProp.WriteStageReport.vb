Imports System.Math
Imports Reporting
Imports Reporting.AutoReportModule
Imports Reporting.StringTable
Imports Reporting.ListSamples
Imports Reporting.Reporting2
Imports Reporting.GroupSequentialModule


Namespace ZENDEZO
Partial Public NotInheritable Class GSOneProp


#Region "Data Members"


#End Region

    ''' <summary>
    ''' Writes the summary block for one stage into Buffer and then lays it out. Stage runs from 1
    ''' to NumStages, as the final-stage test below shows. _looks must have an entry at index Stage,
    ''' and that entry's InfoMaxVal must reach index Stage. Row is reset to 0 for the caller.
    ''' </summary>
    Private Sub WriteStageReport(ByVal Stage As Integer, ByRef Row As Integer)


        Row = 0
        Dim Col As Integer
        Dim Index As Integer = 0
        ' This zeroes the first cumulative entry on the stage's own look, so writing the report
        ' changes _looks state.
        _looks(Stage).BE.LoSpentCum(0) = 0
        Col = Stage
        Index = 1
        SetReportTitleOnly(ReadString(680020), 0, Buffer) ' "Design Parameters"
        Dim Titles() As String = New String() {ReadString(449243), ReadString(294819)} ' "Drift Parameter(s)", "Type III Error Assumptions"
        Invoke(Titles(0), 0, Titles(1), 0, Buffer)
        AppendValues(ReadString(1118192), 0, _looks(0).NumStages.ToString, 0, Buffer, "", 0) ' "# of Stages"
        ' Design-wide settings, such as design, stage count and boundaries, are always read from
        ' _looks(0), not from the stage's own entry. A spending-function row appears only when its
        ' boundary has NumSkipped > 0. Panel objects 58, 59, 60 and 61 pair with BE, BH, BFE and
        ' BFH.
        Select Case _looks(0).GSDesign
            Case 1 ' "OBF"
                If _looks(0).BE.NumSkipped > 0 Then
                    AppendValues(ReadString(1118261), 0, _panelObjects(58).V(0), 0, Buffer, "", 0) ' "Beta-Spending Function"
                End If
            Case 2 ' "Pocock"
                If _looks(0).BE.NumSkipped > 0 Then
                    AppendValues(ReadString(1118261), 0, _panelObjects(58).V(0), 0, Buffer, "", 0) ' "Beta-Spending Function"
                End If
            Case 3 ' "Fisher"
                If _looks(0).BE.NumSkipped > 0 Then
                    AppendValues(ReadString(1118314), 0, _panelObjects(58).V(0), 0, Buffer, "", 0) ' "Time-Scale Beta Spending Function"
                End If
                If _looks(0).BH.NumSkipped > 0 Then
                    AppendValues(ReadString(1118371), 0, _panelObjects(59).V(0), 0, Buffer, "", 0) ' "Information-Scale Beta Spending Function"
                End If
            Case 4 ' "Wang-Tsiatis Delta"
                If _looks(0).BE.NumSkipped > 0 Then
                    AppendValues(ReadString(1118261), 0, _panelObjects(58).V(0), 0, Buffer, "", 0) ' "Beta-Spending Function"
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AppendValues(ReadString(1118428), 0, _panelObjects(60).V(0), 0, Buffer, "", 0) ' "Futility Spending Function"
                End If
            Case 5 ' "Haybittle-Peto"
                If _looks(0).BE.NumSkipped > 0 Then
                    AppendValues(ReadString(1118261), 0, _panelObjects(58).V(0), 0, Buffer, "", 0) ' "Beta-Spending Function"
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AppendValues(ReadString(1118428), 0, _panelObjects(60).V(0), 0, Buffer, "", 0) ' "Futility Spending Function"
                End If
            Case 6 ' "Pampallona-Tsiatis"
                If _looks(0).BE.NumSkipped > 0 Then
                    AppendValues(ReadString(1118314), 0, _panelObjects(58).V(0), 0, Buffer, "", 0) ' "Time-Scale Beta Spending Function"
                End If
                If _looks(0).BH.NumSkipped > 0 Then
                    AppendValues(ReadString(1118371), 0, _panelObjects(59).V(0), 0, Buffer, "", 0) ' "Information-Scale Beta Spending Function"
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AppendValues(ReadString(1118481), 0, _panelObjects(60).V(0), 0, Buffer, "", 0) ' "Time-Scale Futility Spending Function"
                End If
                If _looks(0).BFH.NumSkipped > 0 Then
                    AppendValues(ReadString(1118538), 0, _panelObjects(61).V(0), 0, Buffer, "", 0) ' "Information-Scale Futility Spending Function"
                End If
            Case 7 ' Manual Selection of Stopping Times Only
                If _looks(0).BFE.NumSkipped > 0 Then
                    AppendValues(ReadString(1118428), 0, _panelObjects(60).V(0), 0, Buffer, "", 0) ' "Futility Spending Function"
                End If
            Case 8 ' "Kim-DeMets"
                If _looks(0).BFE.NumSkipped > 0 Then
                    AppendValues(ReadString(1118428), 0, _panelObjects(60).V(0), 0, Buffer, "", 0) ' "Futility Spending Function"
                End If
            Case 9 ' "Jennison-Tan"
                If _looks(0).BFE.NumSkipped > 0 Then
                    AppendValues(ReadString(1118481), 0, _panelObjects(60).V(0), 0, Buffer, "", 0) ' "Time-Scale Futility Spending Function"
                End If
                If _looks(0).BFH.NumSkipped > 0 Then
                    AppendValues(ReadString(1118538), 0, _panelObjects(61).V(0), 0, Buffer, "", 0) ' "Information-Scale Futility Spending Function"
                End If
        End Select
        ' The stage number is printed as passed, with no offset.
        AppendValues(ReadString(1118595), 0, Stage.ToString, 0, Buffer, "", 0) ' "Analysis"
        AppendValues(ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Buffer, "", 0) ' "Alternative"
        ' Mode 0 lists the drift value names for the design. Any other mode replaces them with a
        ' single Boundary Scale row set to Z Scale.
        If _mode = 0 Then
            Select Case _looks(0).GSDesign
                Case 1 ' "OBF"
                    AppendValues(ReadString(792413), 0, _looks(0).BE.Name, 0, Buffer, "", 0) ' "Efficacy Drift Value"
                Case 2 ' "Pocock"
                    AppendValues(ReadString(792413), 0, _looks(0).BE.Name, 0, Buffer, "", 0) ' "Efficacy Drift Value"
                Case 3 ' "Fisher"
                    AppendValues(ReadString(1118743), 0, _looks(0).BE.Name, 0, Buffer, "", 0) ' "Efficacy Time-Scale Drift Value"
                    AppendValues(ReadString(1118818), 0, _looks(0).BH.Name, 0, Buffer, "", 0) ' "Efficacy Information-Scale Drift Value"
                Case 4 ' "Wang-Tsiatis Delta"
                    AppendValues(ReadString(792413), 0, _looks(0).BE.Name, 0, Buffer, "", 0) ' "Efficacy Drift Value"
                    AppendValues(ReadString(793378), 0, _looks(0).BFE.Name, 0, Buffer, "", 0) ' "Futility Drift Value"
                Case 5 ' "Haybittle-Peto"
                    AppendValues(ReadString(792413), 0, _looks(0).BE.Name, 0, Buffer, "", 0) ' "Efficacy Drift Value"
                    AppendValues(ReadString(793378), 0, _looks(0).BFE.Name, 0, Buffer, "", 0) ' "Futility Drift Value"
                Case 6 ' "Pampallona-Tsiatis"
                    AppendValues(ReadString(1118743), 0, _looks(0).BE.Name, 0, Buffer, "", 0) ' "Efficacy Time-Scale Drift Value"
                    AppendValues(ReadString(1118893), 0, _looks(0).BFE.Name, 0, Buffer, "", 0) ' "Futility Time-Scale Drift Value"
                    AppendValues(ReadString(1118818), 0, _looks(0).BH.Name, 0, Buffer, "", 0) ' "Efficacy Information-Scale Drift Value"
                    AppendValues(ReadString(1118966), 0, _looks(0).BFH.Name, 0, Buffer, "", 0) ' "Futility Information-Scale Drift Value"
                Case 7 ' Manual Selection of Stopping Times Only
                    AppendValues(ReadString(793378), 0, _looks(0).BFE.Name, 0, Buffer, "", 0) ' "Futility Drift Value"
                Case 8
                    AppendValues(ReadString(793378), 0, _looks(0).BFE.Name, 0, Buffer, "", 0) ' "Futility Drift Value"
                Case 9
                    AppendValues(ReadString(1118893), 0, _looks(0).BFE.Name, 0, Buffer, "", 0) ' "Futility Time-Scale Drift Value"
                    AppendValues(ReadString(1118966), 0, _looks(0).BFH.Name, 0, Buffer, "", 0) ' "Futility Information-Scale Drift Value"
            End Select
        Else
            AppendValues(ReadString(792046), 0, ReadString(1127078), 0, Buffer, "", 0) ' "Boundary Scale", "Z Scale"
        End If
        ' Designs 1 to 3 add no futility row. Designs 7 and 8 share the single-scale branches with
        ' 4 and 5, and 9 shares the two-scale branch with 6. This matches the futility boundaries
        ' each design lists above. A GSDesign outside 1 to 9 adds no rows in any of these Select
        ' blocks.
        Select Case _looks(0).GSDesign
            Case 1 ' "OBF"
            Case 2 ' "Pocock"
            Case 3 ' "Fisher"
            Case 4, 7 ' "Wang-Tsiatis Delta"
                If _looks(0).BFE.Binding = 0 Then ' NonBinding
                    AppendValues(ReadString(1115423), 0, ReadString(1115464), 0, Buffer, "", 0) ' "Futility", "NonBinding"
                Else
                    AppendValues(ReadString(1115423), 0, ReadString(1115479), 0, Buffer, "", 0) ' "Futility", "Binding"
                End If
            Case 5, 8 ' "Haybittle-Peto"
                If _looks(0).BFE.Binding = 0 Then ' NonBinding
                    AppendValues(ReadString(1115423), 0, ReadString(1115464), 0, Buffer, "", 0) ' "Futility", "NonBinding"
                Else
                    AppendValues(ReadString(1115423), 0, ReadString(1115479), 0, Buffer, "", 0) ' "Futility", "Binding"
                End If
            Case 6, 9 ' "Pampallona-Tsiatis"
                ' When the time and information scales agree, one combined Futility row is
                ' written. When they differ, each scale gets its own row. The Else branch covers
                ' both set to 1 and any other value pair, and always prints Binding.
                If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then ' NonBinding
                    AppendValues(ReadString(1115423), 0, ReadString(1115464), 0, Buffer, "", 0) ' "Futility", "NonBinding"
                ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                    AppendValues(ReadString(1115502), 0, ReadString(1115464), 0, Buffer, "", 0) ' "Futility (Time Scale)", "NonBinding"
                    AppendValues(ReadString(1115547), 0, ReadString(1115479), 0, Buffer, "", 0) ' "Futility (Information Scale)", "Binding"
                ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                    AppendValues(ReadString(1115502), 0, ReadString(1115479), 0, Buffer, "", 0) ' "Futility (Time Scale)", "Binding"
                    AppendValues(ReadString(1115547), 0, ReadString(1115464), 0, Buffer, "", 0) ' "Futility (Information Scale)", "NonBinding"
                Else
                    AppendValues(ReadString(1115423), 0, ReadString(1115479), 0, Buffer, "", 0) ' "Futility", "Binding"
                End If
        End Select
        Dim S1 As String = ReadString(13457) ' "Time"
        ' The Time row formats RunningTotal with TotalFormat, while the information values below
        ' use ValueFormat.
        AppendValues(S1, 0, FormatNumberValue(RunningTotal, TotalFormat), 0, Buffer, "", 0)
        ' Only the final stage gets separate Efficacy and Futility rows. The efficacy value comes
        ' from _looks(0) and the futility value from _looks(Stage), both at index Stage. Earlier
        ' stages show a single Info row from _looks(Stage). With 3 stages, stage 3 reads
        ' _looks(0).InfoMaxVal(3) and _looks(3).InfoMaxVal(3).
        If Stage = _looks(0).NumStages Then
            S1 = ReadString(1119108) ' "Efficacy "
            AppendValues(S1, 0, FormatNumberValue(_looks(0).InfoMaxVal(Stage), ValueFormat), 0, Buffer, "", 0)
            S1 = ReadString(1119167) ' "Futility  "
            AppendValues(S1, 0, FormatNumberValue(_looks(Stage).InfoMaxVal(Stage), ValueFormat), 0, Buffer, "", 0)
        Else
            S1 = ReadString(1119230) ' "Info   "
            AppendValues(S1, 0, FormatNumberValue(_looks(Stage).InfoMaxVal(Stage), ValueFormat), 0, Buffer, "", 0)
        End If
        ' This runs last so the keep-together layout covers every row appended above.
        ApplyKeepTogetherLayout(Buffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub


End Class
End Namespace
