' Builds the report block for one stage of a group-sequential two-means design: a title, a header
' pair, then label/value rows, closed by a keep-together layout call. Design-wide facts come from
' _looks(0) and the stage's own maximum comes from _looks(fs), so fs must be a valid index into
' _looks. Which rows appear depends on GSDesign (1 to 9), on skip counts, on the output mode and
' on binding flags, but they are always appended in the same order. Every call passes the same
' _heType, so all rows belong to one block.
Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTNI
    ''' <summary>
    ''' fs is the stage number and the index into _looks. numskipped is cleared to 0 on entry and is
    ''' not changed again here. The first element of LoSpentCum on that stage's BE is zeroed before
    ''' any output is written.
    ''' </summary>
    Private Sub WriteStageReport(ByVal fs As Integer, ByRef numskipped As Integer)
        numskipped = 0
        _looks(fs).BE.LoSpentCum(0) = 0
        ' The title is set before the header pair and the rows, so it heads the block.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, _heType)
        Dim titles() As String = New String() {StringTable.ReadString(449243), StringTable.ReadString(294819)}
        AutoReportModule.Invoke(titles(0), 0, titles(1), 0, _heType)
        ' The stage count is read from _looks(0), the design-wide entry, not from _looks(fs).
        AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString, 0, _heType, "", 0)
        ' Skip rows appear only for objects whose NumSkipped is above 0, and each takes its value
        ' from a fixed _panelObjects slot: BE uses 58, BH 59, BFE 60 and BFH 61. Designs 3 and 6
        ' give BE a different label than designs 1, 2, 4 and 5. Designs 6 and 9 give BFE a
        ' different label than 4, 5, 7 and 8. Any GSDesign outside 1 to 9 adds no skip rows. For
        ' example, design 4 with BE.NumSkipped = 2 and BFE.NumSkipped = 0 adds one row, valued
        ' from _panelObjects(58).
        Select Case _looks(0).GSDesign
            Case 1
                If (_looks(0).BE.NumSkipped > 0) Then _
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _heType, "", 0)
            Case 2
                If (_looks(0).BE.NumSkipped > 0) Then _
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _heType, "", 0)
            Case 3
                If (_looks(0).BE.NumSkipped > 0) Then _
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, _heType, "", 0)
                If (_looks(0).BH.NumSkipped > 0) Then _
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, _heType, "", 0)
            Case 4
                If (_looks(0).BE.NumSkipped > 0) Then _
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _heType, "", 0)
                If (_looks(0).BFE.NumSkipped > 0) Then _
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _heType, "", 0)
            Case 5
                If (_looks(0).BE.NumSkipped > 0) Then _
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, _heType, "", 0)
                If (_looks(0).BFE.NumSkipped > 0) Then _
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _heType, "", 0)
            Case 6
                If (_looks(0).BE.NumSkipped > 0) Then _
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, _heType, "", 0)
                If (_looks(0).BH.NumSkipped > 0) Then _
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, _heType, "", 0)
                If (_looks(0).BFE.NumSkipped > 0) Then _
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, _heType, "", 0)
                If (_looks(0).BFH.NumSkipped > 0) Then _
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, _heType, "", 0)
            Case 7
                If (_looks(0).BFE.NumSkipped > 0) Then _
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _heType, "", 0)
            Case 8
                If (_looks(0).BFE.NumSkipped > 0) Then _
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, _heType, "", 0)
            Case 9
                If (_looks(0).BFE.NumSkipped > 0) Then _
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, _heType, "", 0)
                If (_looks(0).BFH.NumSkipped > 0) Then _
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, _heType, "", 0)
        End Select
        ' The stage row prints fs itself, so it matches the index used for _looks(fs) below.
        AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, fs.ToString, 0, _heType, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _heType, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _heType, "", 0)
        ' A tType of 0 selects one text, and every other value selects the other.
        If _groupMeanType.tType = 0 Then
            AutoReportModule.AppendValues(StringTable.ReadString(1135490), 0, StringTable.ReadString(1135515), 0, _heType, "", 0)
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(1135490), 0, StringTable.ReadString(1135606), 0, _heType, "", 0)
        End If
        ' When _outputMode is 0, the names of the objects used by the design are listed, following
        ' the same design-to-object pattern as the skip rows. Any other mode writes one fixed row
        ' instead.
        If _outputMode = 0 Then
            Select Case _looks(0).GSDesign
                Case 1
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _heType, "", 0)
                Case 2
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _heType, "", 0)
                Case 3
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _heType, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _heType, "", 0)
                Case 4
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _heType, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _heType, "", 0)
                Case 5
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _heType, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _heType, "", 0)
                Case 6
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _heType, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _heType, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _heType, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _heType, "", 0)
                Case 7
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _heType, "", 0)
                Case 8
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _heType, "", 0)
                Case 9
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _heType, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _heType, "", 0)
            End Select
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1119039), 0, _heType, "", 0)
        End If
        ' Binding rows. Designs 1 to 3 add nothing, designs 4, 5, 7 and 8 depend on BFE.Binding
        ' alone, and designs 6 and 9 combine BFE and BFH.
        Select Case _looks(0).GSDesign
            Case 1
            Case 2
            Case 3
            Case 4, 7
                ' Binding 0 picks one text, and any other value picks the second.
                If _looks(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _heType, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _heType, "", 0)
                End If
            Case 5, 8
                If _looks(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _heType, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _heType, "", 0)
                End If
            Case 6, 9
                ' When both flags are 0, one shared row is written. When exactly one is 0 and the
                ' other is 1, two separately labelled rows are written, with the value texts
                ' swapped between the two mixed cases. Any remaining combination, including a flag
                ' that is neither 0 nor 1 (for example BFE 0 with BFH 2), falls to the final Else
                ' and writes the shared row with the second text.
                If (_looks(0).BFE.Binding = 0) And (_looks(0).BFH.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _heType, "", 0)
                ElseIf (_looks(0).BFE.Binding = 0) And (_looks(0).BFH.Binding = 1) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, _heType, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, _heType, "", 0)
                ElseIf (_looks(0).BFE.Binding = 1) And (_looks(0).BFH.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, _heType, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, _heType, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _heType, "", 0)
                End If
        End Select
        ' _previousValue is formatted with _powerFormat, while the maximum rows below use
        ' _formatPattern.
        AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_previousValue, _powerFormat), 0, _heType, "", 0)
        ' Only the final stage, where fs equals NumStages, gets two rows: the design-wide
        ' InfoMaxVal(fs) from _looks(0) and the stage's own value from _looks(fs). Earlier stages
        ' get only the stage's own value, under a different label. For example, with NumStages =
        ' 3, fs = 3 writes two rows and fs = 2 writes one.
        If fs = _looks(0).NumStages Then
            AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(fs), _formatPattern), 0, _heType, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(fs).InfoMaxVal(fs), _formatPattern), 0, _heType, "", 0)
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(fs).InfoMaxVal(fs), _formatPattern), 0, _heType, "", 0)
        End If
        ' The layout is applied last, after every row under _heType has been appended, so it
        ' covers the whole block built above.
        AutoReportModule.ApplyKeepTogetherLayout(_heType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
