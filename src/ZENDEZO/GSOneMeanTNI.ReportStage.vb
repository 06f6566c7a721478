' Writes the report block for one stage of a group-sequential design into _reportContext, reading
' design-wide settings from _looks(0) and stage values from _looks(StagXX). ReportStage sets the
' title and header first, then appends label/value rows in a fixed order, and calls the
' keep-together layout only after the last row. GSDesign, from 1 to 9, chooses which of the BE,
' BH, BFE and BFH parts are reported. Skipped-look notes, part names and binding rows all follow
' that choice.
Imports System.Math
Imports Reporting


Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTNI

    ''' <summary>
    ''' StagXX is the stage being reported and also indexes _looks and InfoMaxVal, so it must be a
    ''' valid index into both. StagYY is set to zero on entry and is not assigned again here, so
    ''' callers always get zero back.
    ''' </summary>
    Private Sub ReportStage(ByVal StagXX As Integer, ByRef StagYY As Integer)
        StagYY = 0
        Dim I As Integer
        Dim J As Integer
        I = 0
        ' Writes to shared state before any output: the first LoSpentCum entry of the reported
        ' stage's BE part is set to 0.0, and later reads of that stage see the reset value.
        _looks(StagXX).BE.LoSpentCum(0) = 0.0
        J = StagXX
        I = 1
        ' The title is set before Invoke and before any AppendValues call, so every row that
        ' follows belongs to this titled block.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, _reportContext)
        Dim Titles() As String
        Titles = {StringTable.ReadString(449243), StringTable.ReadString(294819)}
        ' Invoke gets the two header strings built in Titles, each paired with a zero argument, in
        ' the same shape as the AppendValues calls below.
        AutoReportModule.Invoke(Titles(0), 0, Titles(1), 0, _reportContext)
        AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString, 0, _reportContext, "", 0)
        ' Adds a skipped-look row only for parts this design uses, and only when that part's
        ' NumSkipped is above zero. The value comes from PanelObjects 58, 59, 60 or 61, which map
        ' to BE, BH, BFE and BFH in turn. A GSDesign outside 1 to 9 adds no rows here.
        Select Case _looks(0).GSDesign
            Case 1
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _
                                PanelObjects(58).V(0), 0, _reportContext, "", 0)
                End If
            Case 2
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _
                            PanelObjects(58).V(0), 0, _reportContext, "", 0)
                End If
            ' Designs 3 and 6 use different labels for BE than designs 1, 2, 4 and 5, because BE
            ' is reported next to BH.
            Case 3
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _
                                PanelObjects(58).V(0), 0, _reportContext, "", 0)
                End If
                If _looks(0).BH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _
                            PanelObjects(59).V(0), 0, _reportContext, "", 0)
                End If
            Case 4
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _
                                PanelObjects(58).V(0), 0, _reportContext, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _
                              PanelObjects(60).V(0), 0, _reportContext, "", 0)
                End If
            Case 5
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _
                                PanelObjects(58).V(0), 0, _reportContext, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _
                            PanelObjects(60).V(0), 0, _reportContext, "", 0)
                End If
            ' Design 6 is the only case that can add all four skipped rows. For example,
            ' NumSkipped of 1, 0, 2, 0 for BE, BH, BFE, BFH adds two rows: the BE row and the BFE
            ' row.
            Case 6
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _
                            PanelObjects(58).V(0), 0, _reportContext, "", 0)
                End If
                If _looks(0).BH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _
                            PanelObjects(59).V(0), 0, _reportContext, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _
                             PanelObjects(60).V(0), 0, _reportContext, "", 0)
                End If
                If _looks(0).BFH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _
                             PanelObjects(61).V(0), 0, _reportContext, "", 0)
                End If
            ' Designs 7 to 9 have no BE or BH part, so only the futility-side parts are checked.
            Case 7
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _
                          PanelObjects(60).V(0), 0, _reportContext, "", 0)
                End If
            Case 8
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _
                          PanelObjects(60).V(0), 0, _reportContext, "", 0)
                End If
            Case 9
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _
                          PanelObjects(60).V(0), 0, _reportContext, "", 0)
                End If
                If _looks(0).BFH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _
                          PanelObjects(61).V(0), 0, _reportContext, "", 0)
                End If
        End Select


        ' The stage number shown is the StagXX argument itself, not a value stored in _looks.
        AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, StagXX.ToString, 0, _reportContext, "", 0)

        ' The hypothesis text, Mean2Design and NIM are taken from _looks(0) and passed straight
        ' through with no formatting.
        AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _reportContext, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(814458), 0, _looks(0).Mean2Design, 0, _reportContext, "", 0)

        AutoReportModule.AppendValues(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _reportContext, "", 0)

        AutoReportModule.AppendValues(StringTable.ReadString(1118671), 0, StringTable.ReadString(1118698), 0, _reportContext, "", 0)
        ' With OutputMode 0, one name row is written per part the design uses, with the same part
        ' grouping as the skipped-look block. Any other OutputMode writes one fixed row instead of
        ' the names.
        If OutputMode = 0 Then
            Select Case _looks(0).GSDesign
                Case 1
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _reportContext, "", 0)
                Case 2
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _reportContext, "", 0)
                Case 3
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _reportContext, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _reportContext, "", 0)
                Case 4
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _reportContext, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _reportContext, "", 0)
                Case 5
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _reportContext, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _reportContext, "", 0)
                Case 6
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _reportContext, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _reportContext, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _reportContext, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _reportContext, "", 0)
                Case 7
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _reportContext, "", 0)
                Case 8
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _reportContext, "", 0)
                Case 9
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _reportContext, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _reportContext, "", 0)
            End Select
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1119039), 0, _reportContext, "", 0)
        End If

        ' Designs 1 to 3 add no binding row. Designs 4, 5, 7 and 8 treat any nonzero BFE.Binding
        ' like 1 and pick the second text.
        Select Case _looks(0).GSDesign
            Case 1
            Case 2
            Case 3
            Case 4, 7
                If _looks(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _reportContext, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _reportContext, "", 0)
                End If
            Case 5, 8
                If _looks(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _reportContext, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _reportContext, "", 0)
                End If
            ' Both parts are bound or both are unbound gives one combined row. A mix gives two
            ' rows, the BFE row first. For example, BFE.Binding 1 with BFH.Binding 0 writes the
            ' 1115479 text for BFE, then the 1115464 text for BFH. Any pair not caught by the
            ' three tests, including values other than 0 or 1, falls to the Else row.
            Case 6, 9
                If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _reportContext, "", 0)
                ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, _reportContext, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, _reportContext, "", 0)

                ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, _reportContext, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, _reportContext, "", 0)
                Else     '_looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 1
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _reportContext, "", 0)
                End If
        End Select


        ' LastValue and LastValueFormat are read from this object, not from _looks, so they must
        ' be set before this routine runs.
        AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(LastValue, LastValueFormat), 0, _reportContext, "", 0)

        ' Only the final stage gets two maximum rows: the design-wide value from _looks(0) and the
        ' stage's own value, both indexed by StagXX. For example, with NumStages 3, stage 3 writes
        ' both rows and stage 2 writes only the _looks(2) value.
        If StagXX = _looks(0).NumStages Then
            AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(StagXX), MaxValFormat), 0, _reportContext, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(StagXX).InfoMaxVal(StagXX), MaxValFormat), 0, _reportContext, "", 0)
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(StagXX).InfoMaxVal(StagXX), MaxValFormat), 0, _reportContext, "", 0)
        End If

        ' Runs after every row has been appended, so the layout covers the whole stage block. The
        ' float arguments are passed as given.
        AutoReportModule.ApplyKeepTogetherLayout(_reportContext, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
                                                 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
