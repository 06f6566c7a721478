' Builds one summary block for a single look of a group-sequential design and writes it into the
' shared _output report through AutoReportModule. Every row is a label from StringTable plus a
' value, and most values come from the first entry of _looks. The design code GSDesign (1 to 9),
' _outputMode and the futility boundary bindings decide which rows appear. CurrLook picks the
' per-look maximum-information value and the look whose LoSpentCum entry is reset. The title and
' headers go in first, the value rows next, and the keep-together layout last, so it covers every
' row written.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTSM

    ''' <summary>
    ''' CurrLook indexes _looks directly, so it must be a valid index into that array or the method
    ''' throws before anything is written. The row parameter comes back as zero to the caller.
    ''' </summary>
    Private Sub WriteStageReport2(ByVal CurrLook As Integer, ByRef row As Integer)

        ' row is ByRef, so this resets the caller's variable; nothing later in the method changes
        ' it again.
        row = 0

        Dim ctr As Integer = 0
        ' Zeroes the first cumulative spent value of the current look's BE boundary before any
        ' output, so callers see this change even though the method only writes a report.
        _looks(CurrLook).BE.LoSpentCum(0) = 0#
        Dim j As Integer = CurrLook

        ctr = 1
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, _output)

        Dim BoundsStr(1) As String
        BoundsStr(0) = StringTable.ReadString(449243)
        BoundsStr(1) = StringTable.ReadString(294819)

        ' Column headers are written before any AppendValues call, so every value row falls under
        ' them.
        AutoReportModule.Invoke(BoundsStr(0), 0, BoundsStr(1), 0, _output)

        AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString, 0, _output, "", 0)

        ' Skipped-look rows appear only for boundaries whose NumSkipped is above zero. Each
        ' boundary always reads its value from a fixed panel: 58 for BE, 59 for BH, 60 for BFE, 61
        ' for BFH. Designs 3 and 6 use a different BE label from 1, 2, 4 and 5, and 6 and 9 use a
        ' different BFE label from 4, 5, 7 and 8. For example, design 4 with BE.NumSkipped = 2 and
        ' BFE.NumSkipped = 0 writes only the BE row with PanelObjects(58).V(0). A design code
        ' outside 1 to 9 writes no skipped row.
        Select Case _looks(0).GSDesign
            Case 1
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, _output, "", 0)
                End If
            Case 2
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, _output, "", 0)
                End If
            Case 3
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, PanelObjects(58).V(0), 0, _output, "", 0)
                End If
                If _looks(0).BH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, PanelObjects(59).V(0), 0, _output, "", 0)
                End If
            Case 4
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, _output, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, _output, "", 0)
                End If
            Case 5
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, _output, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, _output, "", 0)
                End If
            Case 6
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, PanelObjects(58).V(0), 0, _output, "", 0)
                End If
                If _looks(0).BH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, PanelObjects(59).V(0), 0, _output, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, PanelObjects(60).V(0), 0, _output, "", 0)
                End If
                If _looks(0).BFH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, PanelObjects(61).V(0), 0, _output, "", 0)
                End If
            Case 7
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, _output, "", 0)
                End If
            Case 8
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, _output, "", 0)
                End If
            Case 9
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, PanelObjects(60).V(0), 0, _output, "", 0)
                End If
                If _looks(0).BFH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, PanelObjects(61).V(0), 0, _output, "", 0)
                End If
        End Select

        ' The look number is the caller's CurrLook, but the hypothesis, mean-design and NIM rows
        ' that follow all read look 0.
        AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, CurrLook.ToString, 0, _output, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _output, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(814458), 0, _looks(0).Mean2Design, 0, _output, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(734634), 0, _looks(0).NIM, 0, _output, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1118671), 0, StringTable.ReadString(1118698), 0, _output, "", 0)

        ' With _outputMode 0, one row is written per boundary the design uses, holding that
        ' boundary's name. Design 6 lists four rows in the order BE, BFE, BH, BFH. Any other mode
        ' replaces all of these with a single fixed row.
        If (_outputMode = 0) Then

            Select Case _looks(0).GSDesign
                Case 1 'Efficacy
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _output, "", 0)
                Case 2 'Futility
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _output, "", 0)
                Case 3 'Efficacy - Futility
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _output, "", 0)
                Case 4 'Efficacy - Harm
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _output, "", 0)
                Case 5 'Efficacy - Harm and Futility
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _output, "", 0)
                Case 6 'Efficacy - Harm Futility and CondHarm
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _output, "", 0)
                Case 7 'Harm
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _output, "", 0)
                Case 8 'Futility Harm
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _output, "", 0)
                Case 9 'Futility Harm Futility
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _output, "", 0)
            End Select
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1119039), 0, _output, "", 0)
        End If

        ' The binding rows depend only on BFE and BFH. Designs 1 to 3 write none. Designs 4, 7, 5
        ' and 8 write one row whose text is 1115464 when BFE is Non and 1115479 otherwise.
        Select Case _looks(0).GSDesign
            Case 1, 2, 3
            Case 4, 7
                If _looks(0).BFE.Binding = BindType.Non Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _output, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _output, "", 0)
                End If
            Case 5, 8
                If _looks(0).BFE.Binding = BindType.Non Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _output, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _output, "", 0)
                End If
            Case 6, 9
                ' Here And evaluates both sides, which is harmless for these enum comparisons.
                ' When both are Non, one combined row is written. When only one is Lower, two rows
                ' are written, BFE's first and BFH's second. For example, BFE = Lower with BFH =
                ' Non gives a 1115502 row with 1115479 text and a 1115547 row with 1115464 text.
                If (_looks(0).BFE.Binding = BindType.Non And _looks(0).BFH.Binding = BindType.Non) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _output, "", 0)
                ElseIf (_looks(0).BFE.Binding = BindType.Non And _looks(0).BFH.Binding = BindType.Lower) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, _output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, _output, "", 0)
                ElseIf (_looks(0).BFE.Binding = BindType.Lower And _looks(0).BFH.Binding = BindType.Non) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, _output, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, _output, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _output, "", 0)
                End If
        End Select

        ' _lastResult is formatted with _outputFormat, while the maximum-information rows below
        ' use _maxValFormat.
        AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_lastResult, _outputFormat), 0, _output, "", 0)

        ' At the final look, two rows are written, both indexed by CurrLook: one from look 0's
        ' InfoMaxVal and one from the current look's. For example, with NumStages = 3, CurrLook =
        ' 3 gives both rows, while CurrLook = 2 gives only the single row below under another
        ' label.
        If CurrLook = _looks(0).NumStages Then
            AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(CurrLook), _maxValFormat), 0, _output, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(CurrLook).InfoMaxVal(CurrLook), _maxValFormat), 0, _output, "", 0)
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(CurrLook).InfoMaxVal(CurrLook), _maxValFormat), 0, _output, "", 0)
        End If

        ' The layout is applied after the last row so it groups the whole block written above. The
        ' literal margins and sizes are passed through unchanged.
        AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
