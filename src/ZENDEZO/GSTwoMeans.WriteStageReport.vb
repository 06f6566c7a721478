' Builds the header block of a report for one stage by writing label and value pairs into Report
' through AutoReportModule, with every label read from StringTable by its numeric key. Design-wide
' settings come from _looks(0): GSDesign, NumStages and the boundary objects BE, BH, BFE and BFH.
' Per-stage figures come from _looks(whichstage). The rows go out in a fixed order: title, header
' lines, stage count, skip notes, stage and alternative, boundary names, binding settings, the
' accumulator and information values. The keep-together layout is applied last, once the block is
' complete.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeans

    Private Sub WriteStageReport(ByVal whichstage As Integer, ByRef RowIdx As Integer)

        ' RowIdx is passed ByRef and set to 0 here, and nothing later in the method changes it, so
        ' the caller always gets 0 back.
        RowIdx = 0

        Dim rowNum As Integer = 0
        ' This changes shared state: element 0 of the cumulative array on this stage's BE object
        ' is set to zero, and any later read sees 0.0. whichstage must be a valid index into
        ' _looks, or this line fails before any report output is written.
        _looks(whichstage).BE.LoSpentCum(0) = 0.0#

        Dim i As Integer
        i = whichstage
        rowNum = 1

        ' The title is set before any rows are appended, so it heads the block.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, Report)

        Dim hdrLines() As String
        hdrLines = {StringTable.ReadString(449243), StringTable.ReadString(294819)}
        ' The two header strings are paired as label and value in a single call, giving one header
        ' row.
        AutoReportModule.Invoke(hdrLines(0), 0, hdrLines(1), 0, Report)
        ' The stage count is design-wide, so it is read from _looks(0), not from the stage being
        ' reported.
        AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString, 0, Report, "", 0)

        ' Each boundary that has a skip count above zero gets one row, with its value taken from
        ' _panelObjects 58 to 61 for BE, BH, BFE and BFH in that order. Designs 1 and 2 check BE;
        ' 3 checks BE and BH; 4 and 5 check BE and BFE; 6 checks all four; 7 and 8 check BFE; 9
        ' checks BFE and BFH. Designs 3 and 6 use a different BE label key, and 6 and 9 a
        ' different BFE label key. Example: design 6 with BE.NumSkipped = 2 and the other counts
        ' at 0 writes only the BE row.
        Select Case _looks(0).GSDesign
            Case 1
                If (_looks(0).BE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Report, "", 0)
                End If
            Case 2
                If (_looks(0).BE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Report, "", 0)
                End If
            Case 3
                If (_looks(0).BE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, Report, "", 0)
                End If
                If (_looks(0).BH.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, Report, "", 0)
                End If

            Case 4
                If (_looks(0).BE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Report, "", 0)
                End If
                If (_looks(0).BFE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Report, "", 0)
                End If

            Case 5
                If (_looks(0).BE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Report, "", 0)
                End If
                If (_looks(0).BFE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Report, "", 0)
                End If
            Case 6
                If (_looks(0).BE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, Report, "", 0)
                End If
                If (_looks(0).BH.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, Report, "", 0)
                End If
                If (_looks(0).BFE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, Report, "", 0)
                End If
                If (_looks(0).BFH.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, Report, "", 0)
                End If
            Case 7
                If (_looks(0).BFE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Report, "", 0)
                End If

            Case 8
                If (_looks(0).BFE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Report, "", 0)
                End If
            Case 9
                If (_looks(0).BFE.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, Report, "", 0)
                End If
                If (_looks(0).BFH.NumSkipped > 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, Report, "", 0)
                End If

        End Select
        ' The stage row shows whichstage itself, which is also the index used for _looks below.
        AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, whichstage.ToString, 0, Report, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Report, "", 0)

        ' In OutputMode 0, the name of each boundary is listed, following the same design grouping
        ' as the skip notes above. Any other mode writes one fixed label and value pair instead.
        If (OutputMode = 0) Then
            Select Case _looks(0).GSDesign
                Case 1
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
                Case 2
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
                Case 3
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, Report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, Report, "", 0)
                Case 4
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)
                Case 5
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)
                Case 6
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, Report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, Report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, Report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, Report, "", 0)
                Case 7
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)
                Case 8
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Report, "", 0)
                Case 9
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, Report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, Report, "", 0)
            End Select
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1127078), 0, Report, "", 0)
        End If


        ' Designs 1 to 3 write no binding row. Design pairs 4 and 7 and 5 and 8 run identical
        ' branches: BFE.Binding equal to 0 selects one value text, and any other value selects the
        ' other.
        Select Case _looks(0).GSDesign
            Case 1
            Case 2
            Case 3
            Case 4, 7
                If (_looks(0).BFE.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Report, "", 0)

                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Report, "", 0)

                End If
            Case 5, 8
                If (_looks(0).BFE.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Report, "", 0)

                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Report, "", 0)

                End If
            Case 6, 9
                ' For designs 6 and 9, BFE and BFH are tested together. Both at 0 give one
                ' combined row, and a mixed 0/1 pair gives two rows, BFE first and then BFH. Any
                ' other combination, including both at 1 or values outside 0 and 1, falls to a
                ' single combined row. Example: BFE = 1 and BFH = 0 writes the BFE row with the
                ' second text and the BFH row with the first.
                If (_looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
                ElseIf (_looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
                ElseIf (_looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0) Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, Report, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Report, "", 0)
                End If
        End Select

        ' The accumulator is class state, formatted with its own format field rather than
        ' _decimalFormatA.
        AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_accumulator, _accumulatorFormat), 0, Report, "", 0)

        ' At the final stage, two information rows are written: InfoMaxVal(whichstage) from
        ' _looks(0), then the same index from _looks(whichstage). Earlier stages write only the
        ' _looks(whichstage) value, under a different label. Example: with NumStages = 3, stage 3
        ' gives two rows and stage 2 gives one.
        If (whichstage = _looks(0).NumStages) Then
            AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(whichstage), _decimalFormatA), 0, Report, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(whichstage).InfoMaxVal(whichstage), _decimalFormatA), 0, Report, "", 0)
        Else
            AutoReportModule.AppendValues(StringTable.ReadString(1134462), 0, ListSamples.FormatNumberValue(_looks(whichstage).InfoMaxVal(whichstage), _decimalFormatA), 0, Report, "", 0)
        End If

        ' This runs after every row has been appended, so the keep-together layout covers the
        ' whole block. The alignment, flags and numeric sizes are passed unchanged as literals.
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
