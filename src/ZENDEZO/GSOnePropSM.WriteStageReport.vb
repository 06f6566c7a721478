' Writes a report block for stage k into the shared _outputBuffer. It first resets iRow and one
' cumulative entry, then writes a title and a header pair. Next it appends label/value rows chosen
' by the design code in _looks(0).GSDesign, by _displayMode and by the Binding flags, and it
' closes by applying a keep-together layout. Labels come from StringTable by numeric id, and most
' values come from _looks(0); only the information values near the end read _looks(k). Rows land
' in the buffer in call order, so moving a call moves its row in the report.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public Class GSOnePropSM

    ''' <summary>
    ''' k is printed as the stage number and compared with NumStages, and _looks(k) must exist for
    ''' the reads at the start and end. iRow is ByRef and is only set to zero here, so the caller
    ''' always gets 0 back.
    ''' </summary>
    Private Sub WriteStageReport(ByVal k As Integer, ByRef iRow As Integer)

        iRow = 0

        ' This write to _looks(k).BE changes shared state that outlasts the report, so it is more
        ' than a display step.
        _looks(k).BE.LoSpentCum(0) = 0

        ' The title row goes in first and carries no values, so it heads everything appended
        ' below.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, _outputBuffer)

        Dim Titles() As String
        ' The array only gathers the two header strings so they can be passed as the two text
        ' arguments of Invoke.
        Titles = New String() {StringTable.ReadString(449243), StringTable.ReadString(294819)}
        AutoReportModule.Invoke(Titles(0), 0, Titles(1), 0, _outputBuffer)

        ' The stage count is read from _looks(0), not _looks(k), so it is the same whichever stage
        ' is reported.
        AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString(), 0, _outputBuffer, "", 0)

        ' Each design code checks a fixed subset of BE, BH, BFE and BFH and adds a row only when
        ' that object's NumSkipped is above zero. The value index is fixed per object: 58 for BE,
        ' 59 for BH, 60 for BFE and 61 for BFH. A code outside 1 to 9 adds no rows.
        Select Case _looks(0).GSDesign
            Case 1
                If (_looks(0).BE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _outputBuffer, "", 0)
                End If
            Case 2
                If (_looks(0).BE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _outputBuffer, "", 0)
                End If
            ' Codes 3 and 6 give BE the label 1118314, where codes 1, 2, 4 and 5 use 1118261.
            ' Likewise codes 6 and 9 give BFE the label 1118481, where codes 4, 5, 7 and 8 use
            ' 1118428.
            Case 3
                If (_looks(0).BE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, _outputBuffer, "", 0)
                End If
                If (_looks(0).BH.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, _outputBuffer, "", 0)
                End If
            Case 4
                If (_looks(0).BE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _outputBuffer, "", 0)
                End If
                If (_looks(0).BFE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _outputBuffer, "", 0)
                End If
            Case 5
                If (_looks(0).BE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _outputBuffer, "", 0)
                End If
                If (_looks(0).BFE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _outputBuffer, "", 0)
                End If
            Case 6
                If (_looks(0).BE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, _outputBuffer, "", 0)
                End If
                If (_looks(0).BH.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, _outputBuffer, "", 0)
                End If
                If (_looks(0).BFE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, _outputBuffer, "", 0)
                End If
                If (_looks(0).BFH.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, _outputBuffer, "", 0)
                End If
            Case 7
                If (_looks(0).BFE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _outputBuffer, "", 0)
                End If
            Case 8
                If (_looks(0).BFE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _outputBuffer, "", 0)
                End If
            Case 9
                If (_looks(0).BFE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, _outputBuffer, "", 0)
                End If
                If (_looks(0).BFH.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, _outputBuffer, "", 0)
                End If
        End Select

        ' These three rows are written for every design code, in this order.
        AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, k.ToString(), 0, _outputBuffer, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _outputBuffer, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(734634), 0, _looks(0).NIM, 0, _outputBuffer, "", 0)

        ' With _displayMode 0, the names of the objects checked above are listed, using the same
        ' grouping by design code. Any other mode writes one fixed label/value pair instead.
        If (_displayMode = 0) Then
            Select Case _looks(0).GSDesign
                Case 1
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _outputBuffer, "", 0)
                Case 2
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _outputBuffer, "", 0)
                Case 3
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _outputBuffer, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _outputBuffer, "", 0)
                Case 4
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _outputBuffer, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _outputBuffer, "", 0)
                Case 5
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _outputBuffer, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _outputBuffer, "", 0)
                Case 6
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _outputBuffer, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _outputBuffer, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _outputBuffer, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _outputBuffer, "", 0)
                Case 7
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _outputBuffer, "", 0)
                Case 8
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _outputBuffer, "", 0)
                Case 9
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _outputBuffer, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _outputBuffer, "", 0)
            End Select
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1127078), 0, _outputBuffer, "", 0)
        End If

        ' Codes 1 to 3 add nothing here, and neither does a code outside 1 to 9. Codes 4 and 7,
        ' and 5 and 8, take identical branches.
        Select Case _looks(0).GSDesign
            Case 1

            Case 2

            Case 3

            Case 4, 7
                ' A Binding of 0 pairs label 1115423 with value 1115464, and any other Binding
                ' gives 1115479.
                If (_looks(0).BFE.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _outputBuffer, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _outputBuffer, "", 0)
                End If
            Case 5, 8
                If (_looks(0).BFE.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _outputBuffer, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _outputBuffer, "", 0)
                End If
            Case 6, 9
                ' And does not short-circuit, so both Binding flags are always read. Equal zeros
                ' write one combined row, while the mixed 0/1 cases write two rows under separate
                ' labels 1115502 and 1115547. For example, BFE 0 with BFH 1 writes 1115502 paired
                ' with 1115464, then 1115547 paired with 1115479.
                If (_looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _outputBuffer, "", 0)
                ElseIf (_looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, _outputBuffer, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, _outputBuffer, "", 0)
                ElseIf (_looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, _outputBuffer, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, _outputBuffer, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _outputBuffer, "", 0)
                End If
        End Select

        ' _runningTotal is only read and formatted here with _displayFormat; nothing in this
        ' method updates it.
        AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_runningTotal, _displayFormat), 0, _outputBuffer, "", 0)

        ' On the final stage, two information rows are written, both at index k: one from
        ' _looks(0) and one from _looks(k). Earlier stages get only the _looks(k) value, under a
        ' different label. With NumStages 3, k = 3 writes two rows and k = 2 writes one.
        If (k = _looks(0).NumStages) Then
            AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(k), _infoFormat), 0, _outputBuffer, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(k).InfoMaxVal(k), _infoFormat), 0, _outputBuffer, "", 0)
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(k).InfoMaxVal(k), _infoFormat), 0, _outputBuffer, "", 0)
        End If

        ' Layout runs last, after every row has been appended to _outputBuffer. Left alignment and
        ' the listed spacing values apply to the block as a whole.
        AutoReportModule.ApplyKeepTogetherLayout(_outputBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

End Class
End Namespace
