' Writes a summary block for stage d into the report held in Header: a title, a two-column
' heading, then label/value rows drawn from StringTable, Looks(0), Looks(d), _panelObjects and
' several class fields. Looks(0).GSDesign, which the branches below handle for the values 1 to 9,
' decides which of BE, BH, BFE and BFH get rows. _stageFlag switches between per-component names
' and one fixed row. Whether d equals Looks(0).NumStages decides how many InfoMaxVal rows appear.
' The method also zeroes one entry of Looks(d).BE.LoSpentCum, overwrites _summaryText, and ends
' with one layout call over all of Header.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvNI

    '-----------------------------------------------------------------------------------------------------------------
    Private Sub WriteStageSummary(ByVal d As Integer, ByRef t As Integer)
        ' t is ByRef and is set to 0 here and never changed again in this method, so the caller
        ' always gets 0 back.
        t = 0
        Dim k As Integer
        Dim i As Integer = 0
        ' This changes shared state before any reporting: the first entry of look d's
        ' BE.LoSpentCum is set to 0, and any later reader of it sees that value.
        Looks(d).BE.LoSpentCum(0) = 0

        k = d
        i = 1

        ' The title is written first, and every later call in this method adds to the same Header
        ' object.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, Header)
        Dim titles() As String = {StringTable.ReadString(449243), StringTable.ReadString(294819)}
        AutoReportModule.Invoke(titles(0), 0, titles(1), 0, Header)
        ' The stage count always comes from Looks(0), whatever d is.
        AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, Looks(0).NumStages.ToString(), 0, Header, "", 0)

        ' A row is added for a component only when its NumSkipped is above zero. The value comes
        ' from _panelObjects, pairing BE with 58, BH with 59, BFE with 60 and BFH with 61. Designs
        ' 3 and 6 use their own BE label, and designs 6 and 9 their own BFE label, so one
        ' component's label can differ between designs. A GSDesign outside 1 to 9 adds none of
        ' these rows.
        Select Case Looks(0).GSDesign
            Case 1
                If Looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Header, "", 0)
                End If
            Case 2
                If Looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Header, "", 0)
                End If
            Case 3
                If Looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, Header, "", 0)
                End If
                If Looks(0).BH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, Header, "", 0)
                End If
            Case 4
                If Looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Header, "", 0)
                End If
                If Looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Header, "", 0)
                End If
            Case 5
                If Looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Header, "", 0)
                End If
                If Looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Header, "", 0)
                End If
            Case 6
                If Looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, Header, "", 0)
                End If
                If Looks(0).BH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, Header, "", 0)
                End If
                If Looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, Header, "", 0)
                End If
                If Looks(0).BFH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, Header, "", 0)
                End If
            Case 7
                If Looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Header, "", 0)
                End If
            Case 8
                If Looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Header, "", 0)
                End If
            Case 9
                If Looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, Header, "", 0)
                End If
                If Looks(0).BFH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, Header, "", 0)
                End If
        End Select

        ' The stage number is printed exactly as passed, so d = 2 shows as 2.
        AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, d.ToString(), 0, Header, "", 0)

        AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, Looks(0).AltHypoStr, 0, Header, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(734329), 0, Looks(0).NIM, 0, Header, "", 0)

        ' With _stageFlag at 0, each component the design uses gets a row with its Name. These are
        ' the same component sets as in the skip rows above, for example BE and BFE for design 4.
        ' Any other flag value replaces them all with one fixed label/value pair.
        If _stageFlag = 0 Then
            Select Case Looks(0).GSDesign
                Case 1
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, Header, "", 0)
                Case 2
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, Header, "", 0)
                Case 3
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, Looks(0).BE.Name, 0, Header, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, Looks(0).BH.Name, 0, Header, "", 0)
                Case 4
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, Header, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, Header, "", 0)
                Case 5
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, Looks(0).BE.Name, 0, Header, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, Header, "", 0)
                Case 6
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, Looks(0).BE.Name, 0, Header, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, Looks(0).BFE.Name, 0, Header, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, Looks(0).BH.Name, 0, Header, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, Looks(0).BFH.Name, 0, Header, "", 0)
                Case 7
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, Header, "", 0)
                Case 8
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, Looks(0).BFE.Name, 0, Header, "", 0)
                Case 9
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, Looks(0).BFE.Name, 0, Header, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, Looks(0).BFH.Name, 0, Header, "", 0)
                ' A design outside 1 to 9 writes no name rows.
                Case Else
            End Select

        Else
            AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1127078), 0, Header, "", 0)
        End If

        ' Designs 1 to 3 add no Binding rows. For designs 4, 5, 7 and 8 only BFE.Binding matters:
        ' 0 picks one value text, and any other number picks the other.
        Select Case Looks(0).GSDesign
            Case 1

            Case 2

            Case 3

            Case 4, 7
                If (Looks(0).BFE.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Header, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Header, "", 0)
                End If
            Case 5, 8
                If (Looks(0).BFE.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Header, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Header, "", 0)
                End If
            ' Designs 6 and 9 read both BFE.Binding and BFH.Binding. Exactly 0 and 1, in either
            ' order, gives two rows, one per component, each with its own value text; for example
            ' BFE 0 with BFH 1 gives the 1115464 text first and the 1115479 text second. Both 0
            ' gives one combined row. Any other pair, such as 1 and 1 or 0 and 2, gives one
            ' combined row with the 1115479 text.
            Case 6, 9
                If (Looks(0).BFE.Binding = 0) And (Looks(0).BFH.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Header, "", 0)
                ElseIf (Looks(0).BFE.Binding = 0) And (Looks(0).BFH.Binding = 1) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, Header, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, Header, "", 0)
                ElseIf (Looks(0).BFE.Binding = 1) And (Looks(0).BFH.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, Header, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, Header, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Header, "", 0)
                End If
        End Select

        ' The previous statistic uses _displayFormat, while the InfoMaxVal rows below use
        ' _maxValFormat.
        Dim s1 As String = StringTable.ReadString(13457)
        Dim intNot1 As Integer = 0
        Dim strdps1 As String = ListSamples.FormatNumberValue(_previousStatistic, _displayFormat)
        AutoReportModule.AppendValues(s1, intNot1, strdps1, 0, Header, "", 0)

        ' On the last stage (d equal to Looks(0).NumStages, for example 3 of 3) two rows are
        ' written: first Looks(0).InfoMaxVal(d), then Looks(d).InfoMaxVal(d). On an earlier stage
        ' (for example d = 2) only Looks(d).InfoMaxVal(d) is written, under a different label.
        ' Both arrays are indexed by d, so each needs an upper bound of at least d.
        If d = Looks(0).NumStages Then
            Dim s3 As String = StringTable.ReadString(1119108)
            Dim intNot3 As Integer = 0
            Dim strdpMax As String = ListSamples.FormatNumberValue(Looks(0).InfoMaxVal(d), _maxValFormat)
            AutoReportModule.AppendValues(s3, intNot3, strdpMax, 0, Header, "", 0)

            Dim s2 As String = StringTable.ReadString(1119167)
            Dim intNot2 As Integer = 0
            Dim strdps2 As String = ListSamples.FormatNumberValue(Looks(d).InfoMaxVal(d), _maxValFormat)
            AutoReportModule.AppendValues(s2, intNot2, strdps2, 0, Header, "", 0)
        Else
            Dim s2 As String = StringTable.ReadString(1119230)
            Dim intNot2 As Integer = 0
            Dim strdps2 As String = ListSamples.FormatNumberValue(Looks(d).InfoMaxVal(d), _maxValFormat)
            AutoReportModule.AppendValues(s2, intNot2, strdps2, 0, Header, "", 0)

        End If

        ' _summaryText is overwritten on every call, so after several stages it holds the label
        ' built on the most recent call, from _analysisIndex, _alphaSpending and _powerSpending.
        _summaryText = BuildDesignLabel(_analysisIndex, _alphaSpending, _powerSpending)
        AutoReportModule.AppendValues(StringTable.ReadString(1132144), 0, _summaryText, 0, Header, "", 0)

        ' This runs once, after every row of this block has been added to Header, with left
        ' alignment, Double precision and fixed numeric arguments.
        AutoReportModule.ApplyKeepTogetherLayout(Header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
    '---------------------------------------------------------------------------------------------------------------------

End Class
End Namespace
