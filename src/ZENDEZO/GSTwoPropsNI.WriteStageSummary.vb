' Writes a summary block for one stage into Report: a title, a header pair, then label and value
' rows added by AppendValues, with each label read from the string table. Most rows come from
' _looks(0), while the stage-specific limit comes from _looks(stage), so stage must be a valid
' index into _looks. GSDesign chooses which of the BE, BH, BFE and BFH groups add rows in three
' separate passes. The method also clears one cumulative entry of the given stage and writes
' CarriedValue back. ApplyKeepTogetherLayout runs last, after every row has been appended.
Imports Reporting
Imports Reporting.AutoReportModule
Imports Reporting.StringTable
Imports Reporting.ListSamples
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsNI
#Region "Interface Code"
    Private Sub WriteStageSummary(ByVal stage As Integer, ByRef result As Integer)
        result = 0
        Dim currentStage As Integer
        Dim lineCount As Integer = 0
        ' Clears element 0 of this stage's LoSpentCum before any row is written, so whatever reads
        ' it after this call sees 0.
        _looks(stage).BE.LoSpentCum(0) = 0
        currentStage = stage
        lineCount = 1
        Call SetReportTitleOnly(ReadString(680020), 0, Report)
        Dim titles As String() = New String() {ReadString(449243), ReadString(294819)}
        Call Invoke(titles(0), 0, titles(1), 0, Report)
        ' The stage count always comes from _looks(0), whichever stage is passed in.
        Call AppendValues(ReadString(1118192), 0, _looks(0).NumStages.ToString(), 0, Report, "", 0)
        With _looks(0)
            ' Each design adds rows only for groups whose NumSkipped is above zero, with one fixed
            ' pairing: BE uses _panelObjects(58), BH uses 59, BFE uses 60 and BFH uses 61. Designs
            ' 3, 6 and 9 use different label strings for the same groups. A GSDesign outside 1 to
            ' 9 adds no rows here. For example, with GSDesign 6, BE.NumSkipped = 2 and the other
            ' three at 0, only the BE row is written.
            Select Case .GSDesign
                Case 1
                    If (.BE.NumSkipped > 0) Then Call AppendValues(ReadString(1118261), 0, _panelObjects(58).V(0), 0, Report, "", 0)
                Case 2
                    If (.BE.NumSkipped > 0) Then Call AppendValues(ReadString(1118261), 0, _panelObjects(58).V(0), 0, Report, "", 0)
                Case 3
                    If (.BE.NumSkipped > 0) Then Call AppendValues(ReadString(1118314), 0, _panelObjects(58).V(0), 0, Report, "", 0)
                    If (.BH.NumSkipped > 0) Then Call AppendValues(ReadString(1118371), 0, _panelObjects(59).V(0), 0, Report, "", 0)
                Case 4
                    If (.BE.NumSkipped > 0) Then Call AppendValues(ReadString(1118261), 0, _panelObjects(58).V(0), 0, Report, "", 0)
                    If (.BFE.NumSkipped > 0) Then Call AppendValues(ReadString(1118428), 0, _panelObjects(60).V(0), 0, Report, "", 0)
                Case 5
                    If (.BE.NumSkipped > 0) Then Call AppendValues(ReadString(1118261), 0, _panelObjects(58).V(0), 0, Report, "", 0)
                    If (.BFE.NumSkipped > 0) Then Call AppendValues(ReadString(1118428), 0, _panelObjects(60).V(0), 0, Report, "", 0)
                Case 6
                    If (.BE.NumSkipped > 0) Then Call AppendValues(ReadString(1118314), 0, _panelObjects(58).V(0), 0, Report, "", 0)
                    If (.BH.NumSkipped > 0) Then Call AppendValues(ReadString(1118371), 0, _panelObjects(59).V(0), 0, Report, "", 0)
                    If (.BFE.NumSkipped > 0) Then Call AppendValues(ReadString(1118481), 0, _panelObjects(60).V(0), 0, Report, "", 0)
                    If (.BFH.NumSkipped > 0) Then Call AppendValues(ReadString(1118538), 0, _panelObjects(61).V(0), 0, Report, "", 0)
                Case 7
                    If (.BFE.NumSkipped > 0) Then Call AppendValues(ReadString(1118428), 0, _panelObjects(60).V(0), 0, Report, "", 0)
                Case 8
                    If (.BFE.NumSkipped > 0) Then Call AppendValues(ReadString(1118428), 0, _panelObjects(60).V(0), 0, Report, "", 0)
                Case 9
                    If (.BFE.NumSkipped > 0) Then Call AppendValues(ReadString(1118481), 0, _panelObjects(60).V(0), 0, Report, "", 0)
                    If (.BFH.NumSkipped > 0) Then Call AppendValues(ReadString(1118538), 0, _panelObjects(61).V(0), 0, Report, "", 0)
            End Select
        End With
        Call AppendValues(ReadString(1118595), 0, stage.ToString(), 0, Report, "", 0)
        Call AppendValues(ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, "", 0)
        Call AppendValues(ReadString(734329), 0, _looks(0).NIM, 0, Report, "", 0)
        ' With _displayMode 0, the group names are listed per design, using the same group choice
        ' as the block above. Any other mode replaces them all with one fixed row.
        If (_displayMode = 0) Then
            Select Case _looks(0).GSDesign
                Case 1
                    Call AppendValues(ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
                Case 2
                    Call AppendValues(ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
                Case 3
                    Call AppendValues(ReadString(1118743), 0, _looks(0).BE.Name, 0, Report, "", 0)
                    Call AppendValues(ReadString(1118818), 0, _looks(0).BH.Name, 0, Report, "", 0)
                Case 4
                    Call AppendValues(ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
                    Call AppendValues(ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)
                Case 5
                    Call AppendValues(ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
                    Call AppendValues(ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)
                Case 6
                    Call AppendValues(ReadString(1118743), 0, _looks(0).BE.Name, 0, Report, "", 0)
                    Call AppendValues(ReadString(1118893), 0, _looks(0).BFE.Name, 0, Report, "", 0)
                    Call AppendValues(ReadString(1118818), 0, _looks(0).BH.Name, 0, Report, "", 0)
                    Call AppendValues(ReadString(1118966), 0, _looks(0).BFH.Name, 0, Report, "", 0)
                Case 7
                    Call AppendValues(ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)
                Case 8
                    Call AppendValues(ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)
                Case 9
                    Call AppendValues(ReadString(1118893), 0, _looks(0).BFE.Name, 0, Report, "", 0)
                    Call AppendValues(ReadString(1118966), 0, _looks(0).BFH.Name, 0, Report, "", 0)
            End Select
        Else
            Call AppendValues(ReadString(792046), 0, ReadString(1127078), 0, Report, "", 0)
        End If
        With _looks(0)
            ' Designs 1 to 3 add no binding rows. Designs 4, 5, 7 and 8 depend only on
            ' BFE.Binding: 0 picks one value string, and any other value picks the other.
            Select Case .GSDesign
                Case 1

                Case 2

                Case 3

                Case 4, 7
                    If (.BFE.Binding = 0) Then
                        Call AppendValues(ReadString(1115423), 0, ReadString(1115464), 0, Report, "", 0)
                    Else
                        Call AppendValues(ReadString(1115423), 0, ReadString(1115479), 0, Report, "", 0)
                    End If
                Case 5, 8
                    If (.BFE.Binding = 0) Then
                        Call AppendValues(ReadString(1115423), 0, ReadString(1115464), 0, Report, "", 0)
                    Else
                        Call AppendValues(ReadString(1115423), 0, ReadString(1115479), 0, Report, "", 0)
                    End If
                Case 6, 9
                    ' Both bindings at 0 give a single row, and the two mixed 0/1 cases give two
                    ' rows with separate labels. The Else branch also catches values other than 0
                    ' and 1. For example, BFE.Binding = 2 with BFH.Binding = 0 gives the single
                    ' combined row.
                    If (.BFE.Binding = 0 And .BFH.Binding = 0) Then
                        Call AppendValues(ReadString(1115423), 0, ReadString(1115464), 0, Report, "", 0)
                    ElseIf (.BFE.Binding = 0 And .BFH.Binding = 1) Then
                        Call AppendValues(ReadString(1115502), 0, ReadString(1115464), 0, Report, "", 0)
                        Call AppendValues(ReadString(1115547), 0, ReadString(1115479), 0, Report, "", 0)
                    ElseIf (.BFE.Binding = 1 And .BFH.Binding = 0) Then
                        Call AppendValues(ReadString(1115502), 0, ReadString(1115479), 0, Report, "", 0)
                        Call AppendValues(ReadString(1115547), 0, ReadString(1115464), 0, Report, "", 0)
                    Else
                        Call AppendValues(ReadString(1115423), 0, ReadString(1115479), 0, Report, "", 0)
                    End If
            End Select
        End With

        Dim label As String = ReadString(13457)
        Dim column As Integer = 0
        ' CarriedValue is copied to a local, formatted with CarriedFormat, and then the local is
        ' stored back, so CarriedValue holds the local's value after the call.
        Dim value As Object = CarriedValue
        Dim formatted As String = FormatNumberValue(value, CarriedFormat)
        CarriedValue = value
        Call AppendValues(label, column, formatted, 0, Report, "", 0)

        ' Only the final stage gets two rows: the limit at index stage taken from _looks(0), and
        ' the same index taken from _looks(stage). With NumStages = 3, stage 3 writes both rows
        ' and stage 2 writes only the _looks(2) row. InfoMaxVal must therefore accept stage as an
        ' index in both entries.
        If (stage = _looks(0).NumStages) Then
            Call AppendValues(ReadString(1119108), 0, FormatNumberValue(_looks(0).InfoMaxVal(stage), InfoFormat), 0, Report, "", 0)
            Call AppendValues(ReadString(1119167), 0, FormatNumberValue(_looks(stage).InfoMaxVal(stage), InfoFormat), 0, Report, "", 0)
        Else
            Call AppendValues(ReadString(1119230), 0, FormatNumberValue(_looks(stage).InfoMaxVal(stage), InfoFormat), 0, Report, "", 0)
        End If
        ' Called after the last AppendValues, so the keep-together layout covers the whole block
        ' just built, from the title down to the final limit row.
        Call ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
#End Region
End Class
End Namespace
