' Writes the report block for one stage of the design held in _looks into Output. It starts with a
' title and a header pair, then adds label/value rows one after another. Which rows appear depends
' on _looks(0).GSDesign, the NumSkipped counts, the _compactOutput flag and the Binding flags. The
' values come from _looks, fixed _panelObjects slots and the accumulator fields. The title has to
' be set before any row is appended, and the keep-together layout is applied last so that it
' covers every row added before it.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOnePropNI
        'Private Variables

        Private Sub ReportStage(ByVal Stage As Integer, ByRef Status As Integer)
            ' Status is cleared at entry, and nothing later in the method sets it again, so
            ' callers always receive 0 from this routine.
            Status = 0
            Dim Save1 As Integer
            Dim RowNum As Integer = 0
            ' Resets the first LoSpentCum entry of this stage's BE to zero. This is the only write
            ' to _looks in the method, so any code that reads _looks(Stage) after reporting sees
            ' the cleared value.
            _looks(Stage).BE.LoSpentCum(0) = 0.0#
            Save1 = Stage
            RowNum = 1
            ' The title goes in first because every AppendValues call below adds its row to the
            ' same Output that this title starts.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(680020), 0, Output)
            ' Both header strings are read into a two-element array, and elements 0 and 1 are
            ' passed as the left and right header cells.
            Dim TestStatNameLBL() As String = {StringTable.ReadString(449243), StringTable.ReadString(294819)}
            AutoReportModule.Invoke(TestStatNameLBL(0), 0, TestStatNameLBL(1), 0, Output)
            'Add Time for Analysis
            AutoReportModule.AppendValues(StringTable.ReadString(1118192), 0, _looks(0).NumStages.ToString, 0, Output, "", 0)
            ' Design codes 1 to 9 decide which skip-count rows appear, and each row is written
            ' only when its NumSkipped is positive. Each component has a fixed _panelObjects slot:
            ' BE uses 58, BH 59, BFE 60 and BFH 61. A GSDesign outside 1 to 9 adds no row. For
            ' example, design 6 with BE.NumSkipped = 2 and the other counts at 0 emits only the
            ' slot 58 row.
            Select Case _looks(0).GSDesign
                Case 1
                    If _looks(0).BE.NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Output, "", 0)
                    End If
                Case 2
                    If _looks(0).BE.NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Output, "", 0)
                    End If
                ' Designs 3 and 6 label the BE row with string 1118314, while designs 1, 2, 4 and
                ' 5 use 1118261.
                Case 3
                    If _looks(0).BE.NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, Output, "", 0)
                    End If
                    If _looks(0).BH.NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, Output, "", 0)
                    End If
                Case 4
                    If _looks(0).BE.NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Output, "", 0)
                    End If
                    If _looks(0).BFE.NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Output, "", 0)
                    End If
                Case 5
                    If _looks(0).BE.NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118261), 0, _panelObjects(58).V(0), 0, Output, "", 0)
                    End If
                    If _looks(0).BFE.NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Output, "", 0)
                    End If
                Case 6
                    If _looks(0).BE.NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118314), 0, _panelObjects(58).V(0), 0, Output, "", 0)
                    End If
                    If _looks(0).BH.NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118371), 0, _panelObjects(59).V(0), 0, Output, "", 0)
                    End If
                    If _looks(0).BFE.NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, Output, "", 0)
                    End If
                    If _looks(0).BFH.NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, Output, "", 0)
                    End If
                Case 7
                    ' Designs 7, 8 and 9 never report BE; only BFE, plus BFH for design 9, can add
                    ' rows here.
                    If _looks(0).BFE.NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Output, "", 0)
                    End If
                Case 8
                    If _looks(0).BFE.NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118428), 0, _panelObjects(60).V(0), 0, Output, "", 0)
                    End If
                Case 9
                    If _looks(0).BFE.NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118481), 0, _panelObjects(60).V(0), 0, Output, "", 0)
                    End If
                    If _looks(0).BFH.NumSkipped > 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1118538), 0, _panelObjects(61).V(0), 0, Output, "", 0)
                    End If
            End Select

            'Add Present Look
            AutoReportModule.AppendValues(StringTable.ReadString(1118595), 0, Stage.ToString, 0, Output, "", 0)

            'Add Reference Hypothesis
            AutoReportModule.AppendValues(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, Output, "", 0)

            ' NIM is passed straight through as the value cell, with no number formatting.
            AutoReportModule.AppendValues(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, Output, "", 0)

            ' When _compactOutput is 0, the names of the components are listed, following the same
            ' design grouping as the skip rows above. Any other value replaces the whole list with
            ' a single fixed label/value row.
            If _compactOutput = 0 Then
                Select Case _looks(0).GSDesign
                    Case 1
                        AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Output, "", 0)
                    Case 2
                        AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Output, "", 0)
                    Case 3
                        AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, Output, "", 0)
                        AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, Output, "", 0)
                    Case 4
                        AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Output, "", 0)
                        AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Output, "", 0)
                    Case 5
                        AutoReportModule.AppendValues(StringTable.ReadString(792413), 0, _looks(0).BE.Name, 0, Output, "", 0)
                        AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Output, "", 0)
                    Case 6
                        AutoReportModule.AppendValues(StringTable.ReadString(1118743), 0, _looks(0).BE.Name, 0, Output, "", 0)
                        AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, Output, "", 0)
                        AutoReportModule.AppendValues(StringTable.ReadString(1118818), 0, _looks(0).BH.Name, 0, Output, "", 0)
                        AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, Output, "", 0)
                    Case 7
                        AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Output, "", 0)
                    Case 8
                        AutoReportModule.AppendValues(StringTable.ReadString(793378), 0, _looks(0).BFE.Name, 0, Output, "", 0)
                    Case 9
                        AutoReportModule.AppendValues(StringTable.ReadString(1118893), 0, _looks(0).BFE.Name, 0, Output, "", 0)
                        AutoReportModule.AppendValues(StringTable.ReadString(1118966), 0, _looks(0).BFH.Name, 0, Output, "", 0)
                End Select
            Else
                AutoReportModule.AppendValues(StringTable.ReadString(792046), 0, StringTable.ReadString(1127078), 0, Output, "", 0)
            End If

            ' Designs 1, 2 and 3 match empty cases, so they add no Binding row.
            Select Case _looks(0).GSDesign
                Case 1
                Case 2
                Case 3
                ' Designs 4, 5, 7 and 8 check only the BFE flag. A value of 0 picks value string
                ' 1115464, and any other value picks 1115479.
                Case 4, 7
                    If _looks(0).BFE.Binding = 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                    Else
                        AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                    End If
                Case 5, 8
                    If _looks(0).BFE.Binding = 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                    Else
                        AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                    End If
                Case 6, 9
                    ' The two flags are combined here. Both 0 gives one row with 1115464. A 0/1
                    ' mix gives two rows, labelled 1115502 and 1115547, one for each flag.
                    ' Anything else, including both 1 or a value such as 2, falls to the single
                    ' 1115479 row. For example, BFE = 1 and BFH = 0 yields 1115502 with 1115479,
                    ' then 1115547 with 1115464.
                    If _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                    ElseIf _looks(0).BFE.Binding = 0 And _looks(0).BFH.Binding = 1 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                        AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                    ElseIf _looks(0).BFE.Binding = 1 And _looks(0).BFH.Binding = 0 Then
                        AutoReportModule.AppendValues(StringTable.ReadString(1115502), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                        AutoReportModule.AppendValues(StringTable.ReadString(1115547), 0, StringTable.ReadString(1115464), 0, Output, "", 0)
                    Else
                        AutoReportModule.AppendValues(StringTable.ReadString(1115423), 0, StringTable.ReadString(1115479), 0, Output, "", 0)
                    End If
            End Select

            ' The accumulator is formatted with its own format field before it is written, so the
            ' row shows the formatted text, not the raw number.
            AutoReportModule.AppendValues(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_accumulator, _accumulatorFormat), 0, Output, "", 0)

            ' At the final stage, two rows are written: InfoMaxVal(Stage) as held in _looks(0),
            ' then as held in _looks(Stage). At earlier stages, only the stage's own value
            ' appears, under a different label. For example, with NumStages = 3, Stage 3 writes
            ' two rows and Stage 2 writes one.
            If Stage = _looks(0).NumStages Then
                AutoReportModule.AppendValues(StringTable.ReadString(1119108), 0, ListSamples.FormatNumberValue(_looks(0).InfoMaxVal(Stage), _maxValueFormat), 0, Output, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(1119167), 0, ListSamples.FormatNumberValue(_looks(Stage).InfoMaxVal(Stage), _maxValueFormat), 0, Output, "", 0)
            Else
                AutoReportModule.AppendValues(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(Stage).InfoMaxVal(Stage), _maxValueFormat), 0, Output, "", 0)
            End If

            ' This call comes after every row has been appended so that the keep-together layout
            ' applies to the complete block. The numeric arguments are positional layout settings
            ' passed through unchanged.
            AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub
    End Class
End Namespace
