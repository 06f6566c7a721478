' Builds one stage's summary block in the report output: a title, a heading, a run of label/value
' rows, and finally a keep-together layout. Every row goes through AutoReportModule with the
' shared _outputState, and each label is looked up in StringTable by numeric id. Which rows appear
' depends on the design code in _looks(0).GSDesign, the binding flags of the BFE and BFH
' boundaries, _outputMode, and whether the stage is the last one. Values come from _looks,
' PanelObjects, _runningTotal and the format fields, so these must already be filled when the
' method runs.
Imports TX = TXTextControl
Imports ss = FarPoint.Win.Spread
Imports tsb = FarPoint.Win.Spread.TabStripButtons
Imports ssm = FarPoint.Win.Spread.Model
Imports ssi = FarPoint.Win.Spread.InputMap
Imports sswc = FarPoint.Win.Spread.CellType
Imports VB = Microsoft.VisualBasic
Imports gc = GrapeCity.Spreadsheet
Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsNI

#Region "            Reports"
    ''' <summary>
    ''' StageNum indexes both _looks and InfoMaxVal, so it must be a valid index into each;
    ''' design-wide settings are always read from _looks(0).
    ''' </summary>
    Private Sub ReportStage(ByVal StageNum As Integer, ByRef TotalPageNum As Integer)

        ' TotalPageNum is ByRef and nothing later in the method changes it, so callers always get
        ' 0 back from this method.
        TotalPageNum = 0
        Dim Stage As Integer
        Dim TempPageNum As Integer = 0

        ' Resets the first cumulative entry of this stage's BE boundary before any rows are
        ' written; no other line in this method reads it.
        _looks(StageNum).BE.LoSpentCum(0) = 0

        Stage = StageNum
        TempPageNum = 1

        ' The title must be set before Invoke and AppendValues so that the rows below it belong to
        ' this block.
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, _outputState)

        Dim Titles() As String = {StringTable.ReadString(449243), StringTable.ReadString(294819)}
        ' Both heading texts are passed in one call, and each is paired with a 0 argument, the
        ' same pattern every AppendValues call below uses.
        AutoReportModule.Invoke(Titles(0), 0, Titles(1), 0, _outputState)
        ' The first row is the total number of stages, taken from _looks(0) rather than from the
        ' stage being reported.
        AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString, 0, _outputState, "", 0)

        ' A skipped-look row is written only when that boundary's NumSkipped is above zero. The
        ' value comes from the PanelObjects entry tied to that boundary: 58 for BE, 59 for BH, 60
        ' for BFE and 61 for BFH. Designs 3 and 6 use different label ids than designs 1, 2, 4, 5,
        ' 7 and 8. A GSDesign outside 1–9 writes no row here.
        Select Case _looks(0).GSDesign
            Case 1
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, _outputState, "", 0)
                End If
            Case 2
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, _outputState, "", 0)
                End If
            Case 3
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, PanelObjects(58).V(0), 0, _outputState, "", 0)
                End If
                If _looks(0).BH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, PanelObjects(59).V(0), 0, _outputState, "", 0)
                End If
            Case 4
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, _outputState, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, _outputState, "", 0)
                End If
            Case 5
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, PanelObjects(58).V(0), 0, _outputState, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, _outputState, "", 0)
                End If
            Case 6
                If _looks(0).BE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, PanelObjects(58).V(0), 0, _outputState, "", 0)
                End If
                If _looks(0).BH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, PanelObjects(59).V(0), 0, _outputState, "", 0)
                End If
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, PanelObjects(60).V(0), 0, _outputState, "", 0)
                End If
                If _looks(0).BFH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, PanelObjects(61).V(0), 0, _outputState, "", 0)
                End If
            Case 7
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, _outputState, "", 0)
                End If
            Case 8
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, PanelObjects(60).V(0), 0, _outputState, "", 0)
                End If
            Case 9
                If _looks(0).BFE.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, PanelObjects(60).V(0), 0, _outputState, "", 0)
                End If
                If _looks(0).BFH.NumSkipped > 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, PanelObjects(61).V(0), 0, _outputState, "", 0)
                End If
        End Select


        ' The stage number, alternative hypothesis text and NIM value are written for every
        ' design.
        AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, StageNum.ToString, 0, _outputState, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _outputState, "", 0)
        AutoReportModule.AppendValues(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _outputState, "", 0)

        ' When _outputMode is 0, the names of the boundaries the design uses are listed. For
        ' example, design 6 writes four rows (BE, BFE, BH, BFH), while design 7 writes only BFE.
        If _outputMode = 0 Then
            Select Case _looks(0).GSDesign
                Case 1
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _outputState, "", 0)
                Case 2
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _outputState, "", 0)
                Case 3
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _outputState, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _outputState, "", 0)
                Case 4
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _outputState, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _outputState, "", 0)
                Case 5
                    AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, _outputState, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _outputState, "", 0)
                Case 6
                    AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, _outputState, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _outputState, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, _outputState, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _outputState, "", 0)
                Case 7
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _outputState, "", 0)
                Case 8
                    AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, _outputState, "", 0)
                Case 9
                    AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, _outputState, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, _outputState, "", 0)
            End Select
        Else
            ' Any _outputMode other than 0 replaces all boundary-name rows with one fixed
            ' label/value pair.
            AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1127078), 0, _outputState, "", 0)
        End If

        ' Designs 1, 2 and 3 have empty cases, so they write no binding row. Designs 4, 5, 7 and 8
        ' depend only on BFE.Binding.
        Select Case _looks(0).GSDesign
            Case 1
            Case 2
            Case 3
            Case 4, 7
                ' A Binding of 0 selects value 1115464. Any other value, not only 1, selects
                ' 1115479.
                If _looks(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _outputState, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _outputState, "", 0)
                End If
            Case 5, 8
                If _looks(0).BFE.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _outputState, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _outputState, "", 0)
                End If
            Case 6, 9
                ' For designs 6 and 9, one combined row (label 1115423) is written when both flags
                ' are 0. Mixed flags produce two rows, label 1115502 for BFE and 1115547 for BFH.
                If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, _outputState, "", 0)
                ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, _outputState, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, _outputState, "", 0)
                ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                    AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, _outputState, "", 0)
                    AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, _outputState, "", 0)
                Else
                    AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, _outputState, "", 0)
                End If
        End Select

        ' _runningTotal is formatted with _formatState. It is the one row whose value does not
        ' depend on StageNum or the design.
        AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_runningTotal, _formatState), 0, _outputState, "", 0)

        If StageNum = _looks(0).NumStages Then
            AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(StageNum), _maxValueFormat), 0, _outputState, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(StageNum).InfoMaxVal(StageNum), _maxValueFormat), 0, _outputState, "", 0)
        Else
            ' Earlier stages show only the stage's own value, under a different label id than the
            ' final-stage row.
            AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(StageNum).InfoMaxVal(StageNum), _maxValueFormat), 0, _outputState, "", 0)
        End If

        ' The layout is applied only after all rows are appended, so it covers the whole block for
        ' this stage; the float arguments are fixed spacing and margin values.
        AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
#End Region
End Class
End Namespace
