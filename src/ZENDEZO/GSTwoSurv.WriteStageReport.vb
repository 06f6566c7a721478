' Writes one look's block of a multi-stage report into the shared ReportBuffer. The block holds a
' title and header, the stage count, notes on skipped bounds, the look number and hypothesis,
' bound names, binding settings, an accumulated value, information levels and a summary label. It
' then lays the block out to keep it together. The design code in _looks(0).GSDesign decides which
' bound sets (BE, BH, BFE, BFH) produce rows. Design-wide settings are read from _looks(0), while
' per-look values come from _looks(d). Rows appear in the order the AppendValues calls run, so
' moving a call moves its row in the report.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv

#Region "Subroutines"


    ''' <summary>
    ''' Builds the block for look d. d indexes both _looks and InfoMaxVal, and is compared with
    ''' NumStages to detect the final look. cnt is passed ByRef and set to zero before anything is
    ''' written, so the caller always gets 0 back.
    ''' </summary>
    Private Sub WriteStageReport(d As Integer, ByRef cnt As Integer)
        Dim i As Integer
        Dim hdr() As String

        cnt = 0
        i = 0
        ' Clears the first cumulative entry of look d's BE bound before reporting, so writing this
        ' report also changes stored state for that look.
        _looks(d).BE.LoSpentCum(0) = 0
        Dim k As Integer
        k = d
        i = 1
        ' The title and the two-part header go into ReportBuffer first; every later AppendValues
        ' call adds a row beneath them.
        AutoReportModule.SetReportTitleOnly("Look", 0, ReportBuffer)
        hdr = New String() {"Burning Lower", "Bound (Y)"}
        AutoReportModule.Invoke(hdr(0), 0, hdr(1), 0, ReportBuffer)
        ' The stage count comes from look 0, which holds the design-wide settings used throughout
        ' this method.
        AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString, 0, ReportBuffer, "", 0)
        ' Each design code adds a note row for a bound set only when that set's NumSkipped is
        ' above zero; the value shown comes from the PanelObjects entry paired with that set (58
        ' for BE, 59 for BH, 60 for BFE, 61 for BFH). For example, design 6 with BE.NumSkipped = 2
        ' and the other three sets at 0 writes a single row taken from PanelObjects(58). A design
        ' code outside 1 to 9 adds no note.
        Select Case _looks(0).GSDesign
            Case 1
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, ReportBuffer, "", 0)
                End If
            Case 2
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, ReportBuffer, "", 0)
                End If
            ' Designs 3 and 6 label BE's note with a different string from designs 1, 2, 4 and 5,
            ' and designs 6 and 9 likewise use a different BFE label from 4, 5, 7 and 8.
            Case 3
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, PanelObjects(58).V(0), 0, ReportBuffer, "", 0)
                End If
                If _looks(0).BH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, PanelObjects(59).V(0), 0, ReportBuffer, "", 0)
                End If
            Case 4
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, ReportBuffer, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, ReportBuffer, "", 0)
                End If
            Case 5
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, ReportBuffer, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, ReportBuffer, "", 0)
                End If
            Case 6
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, PanelObjects(58).V(0), 0, ReportBuffer, "", 0)
                End If
                If _looks(0).BH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, PanelObjects(59).V(0), 0, ReportBuffer, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, PanelObjects(60).V(0), 0, ReportBuffer, "", 0)
                End If
                If _looks(0).BFH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, PanelObjects(61).V(0), 0, ReportBuffer, "", 0)
                End If
            Case 7
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, ReportBuffer, "", 0)
                End If
            Case 8
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, ReportBuffer, "", 0)
                End If
            Case 9
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, PanelObjects(60).V(0), 0, ReportBuffer, "", 0)
                End If
                If _looks(0).BFH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, PanelObjects(61).V(0), 0, ReportBuffer, "", 0)
                End If
        End Select
        AutoReportModule.AppendValues("Look", 0, d.ToString, 0, ReportBuffer, "", 0)

        AutoReportModule.AppendValues("Alternative Hypo", 0, _looks(0).AltHypoStr, 0, ReportBuffer, "", 0)
        ' When _hideDetails is zero, the bound-set names listed depend on the design; any other
        ' value replaces them all with a single "Custom" row.
        If _hideDetails = 0 Then
            Select Case _looks(0).GSDesign
                Case 1, 2
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, ReportBuffer, "", 0)
                Case 3
                    AutoReportModule.AppendValues("Lower Bounds", 0, _looks(0).BE.Name, 0, ReportBuffer, "", 0)
                    AutoReportModule.AppendValues("Upper Bounds", 0, _looks(0).BH.Name, 0, ReportBuffer, "", 0)
                Case 4
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, ReportBuffer, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, ReportBuffer, "", 0)
                Case 5
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, ReportBuffer, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, ReportBuffer, "", 0)
                Case 6
                    AutoReportModule.AppendValues("Lower Bounds", 0, _looks(0).BE.Name, 0, ReportBuffer, "", 0)
                    AutoReportModule.AppendValues("+- Futility Condition", 0, _looks(0).BFE.Name, 0, ReportBuffer, "", 0)
                    AutoReportModule.AppendValues("Upper Bounds", 0, _looks(0).BH.Name, 0, ReportBuffer, "", 0)
                    AutoReportModule.AppendValues("+- Futility Condition", 0, _looks(0).BFH.Name, 0, ReportBuffer, "", 0)
                Case 7
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, ReportBuffer, "", 0)
                Case 8
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, ReportBuffer, "", 0)
                Case 9
                    AutoReportModule.AppendValues("+- Futility Condition", 0, _looks(0).BFE.Name, 0, ReportBuffer, "", 0)
                    AutoReportModule.AppendValues("+- Futility Condition", 0, _looks(0).BFH.Name, 0, ReportBuffer, "", 0)
            End Select
        Else
            AutoReportModule.AppendValues("Custom", 0, StringTable.ReadString(1127078), 0, ReportBuffer, "", 0)
        End If

        ' Designs 1 to 3 write no binding row. In designs 4, 5, 7 and 8, a BFE.Binding of 0 picks
        ' one value string and any other value picks the second.
        Select Case _looks(0).GSDesign
            Case 1, 2, 3
            Case 4, 7
                If _looks(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, ReportBuffer, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, ReportBuffer, "", 0)
                End If
            Case 5, 8
                If _looks(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, ReportBuffer, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, ReportBuffer, "", 0)
                End If
            ' With two bound sets, a single combined row is written when the bindings agree. When
            ' they differ, two rows are written, pairing BFE's setting with the first label and
            ' BFH's with the second. For example, BFE = 1 and BFH = 0 writes the first label with
            ' string 1115479 and the second with 1115464. Any other combination, including values
            ' other than 0 or 1, falls to the final combined row.
            Case 6, 9
                If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, ReportBuffer, "", 0)
                ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, ReportBuffer, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, ReportBuffer, "", 0)
                ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, ReportBuffer, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, ReportBuffer, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, ReportBuffer, "", 0)
                End If
        End Select
        ' The accumulated value is formatted with AccumulatedFormat before display.
        AutoReportModule.AppendValues("k", 0, ListSamples.FormatNumberValue(AccumulatedValue, AccumulatedFormat), 0, ReportBuffer, "", 0)

        ' On the final look (d equal to NumStages) two information rows are written: one reads
        ' InfoMaxVal(d) from _looks(0) and the other from _looks(d). Earlier looks get a single
        ' row from _looks(d).
        If d = _looks(0).NumStages Then
            AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(d), InfoFormat), 0, ReportBuffer, "", 0)
            AutoReportModule.AppendValues("Max Information", 0, ListSamples.FormatNumberValue(_looks(d).InfoMaxVal(d), InfoFormat), 0, ReportBuffer, "", 0)
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(d).InfoMaxVal(d), InfoFormat), 0, ReportBuffer, "", 0)
        End If
        ' The summary label is rebuilt from _stageIndex, _alpha and _power and stored in
        ' _summaryText, so that field holds the label of the most recently written block.
        _summaryText = BuildLabel(_stageIndex, _alpha, _power)
        AutoReportModule.AppendValues("Summary", 0, _summaryText, 0, ReportBuffer, "", 0)
        ' Lays out everything appended to ReportBuffer as a keep-together block with fixed spacing
        ' values. It must run after the last row, or later rows would not be part of the block.
        AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

#End Region

End Class
End Namespace
