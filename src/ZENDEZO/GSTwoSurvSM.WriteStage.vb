' Writes the report block for one stage of a two-group sequential analysis, and only when that
' stage is the final one recorded in _looks(0). WriteStage adds a title, then either column
' headers or a short note depending on _hideDetails. For the stage it fills _cells with the mean
' difference, two interval bounds, Delta0 and the interval level, and appends them as one row.
' Some design codes add a second row and footnotes. The block ends with a keep-together layout,
' and Row returns the number of data rows written.
Option Strict Off
Option Explicit On
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvSM

    '''================================================================================================
    Private Function FormatValue(ByRef NumStages As Integer, ByRef row As Integer, ByRef AL1 As Double, ByRef qs As String) As String
        '''------------------------------------------------------------------------------------------------
        If (NumStages <= row) Then
            FormatValue = ""
        ElseIf AL1 <> -1.7E+308 Then
            FormatValue = ListSamples.FormatNumberValue(AL1, qs)
        End If
    End Function

    '''================================================================================================
    Private Sub WriteStage(ByVal stage As Integer, ByRef Row As Integer)
        '''------------------------------------------------------------------------------------------------
        Dim col As Integer
        Dim ssup As String
        Dim Iteration As Integer

        ' Any stage other than _looks(0).NumStagesFinal writes nothing and leaves the caller's Row
        ' unchanged.
        If stage <> _looks(0).NumStagesFinal Then Exit Sub
        Row = 0
        Iteration = 0
        ' Row and Iteration were just set to zero, so the title block runs on every call that gets
        ' past the stage check.
        If Row = 0 Or Iteration = 0 Then
            Iteration = 1
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) & stage.ToString & StringTable.ReadString(37224), 0, _report)
            If _hideDetails = 0 Then
                ' ssup is the label appended to the last header column: one text when
                ' PValueLowerOrUpper is 0, and the other for any other value.
                If _looks(stage).PValueLowerOrUpper = 0 Then ssup = StringTable.ReadString(85551) Else ssup = StringTable.ReadString(85614)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, _report)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) & ssup, 0, _report)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) & _designLabel & StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, _report)
                ' AlternativeHypo 1 selects a different second column heading; every other value
                ' shares one heading.
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1139794), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, _report)
                    Case Else
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1139819), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, _report)
                End Select
            Else
                ' With details hidden, no table is written, only a blank line and a single note.
                AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, _report, 3)
            End If
        End If

        If _hideDetails = 0 Then
            '''================================================================================================
            ReDim _cells(10)
            col = 0
            With _looks(stage)
                ' Design codes 2, 3, 5, 6, 7, 8 and 9 get a suffix on the stage label, which marks
                ' this as the first of possibly two rows.
                Select Case _looks(0).GSDesign
                    Case 2, 3, 5, 6, 7, 8, 9
                        col = col + 1
                        _cells(col) = stage.ToString & StringTable.ReadString(195739)
                    Case Else
                        col = col + 1
                        _cells(col) = stage.ToString
                End Select

                Select Case _looks(0).AlternativeHypo
                    Case 1
                        col = col + 1
                        ' The difference is shifted by SM, added for AlternativeHypo 1 and
                        ' subtracted otherwise. With Diff 2.5 and SM 0.5, the cell shows 3.0 or
                        ' 2.0.
                        If .M1.N > 0 And .M2.N > 0 Then _cells(col) = ListSamples.FormatNumberValue(.Diff + _looks(0).SM, _meanFormat)
                    Case Else
                        col = col + 1
                        If .M1.N > 0 And .M2.N > 0 Then _cells(col) = ListSamples.FormatNumberValue(.Diff - _looks(0).SM, _meanFormat)
                End Select
                col = col + 1
                ' Values are written only when both groups have a positive N; otherwise the cell
                ' stays blank.
                If .M1.N > 0 And .M2.N > 0 Then _cells(col) = ListSamples.FormatNumberValue(.DeltaCI(1), _meanFormat)
                col = col + 1
                If .M1.N > 0 And .M2.N > 0 Then _cells(col) = ListSamples.FormatNumberValue(.DeltaCI(2), _meanFormat)
                col = col + 1
                If .M1.N > 0 And .M2.N > 0 Then _cells(col) = ListSamples.FormatNumberValue(.Delta0, _meanFormat)
                col = col + 1
                ' The level is stored as a fraction and shown as a percentage, so 0.95 becomes 95
                ' plus the suffix string.
                If .M1.N > 0 And .M2.N > 0 Then _cells(col) = ListSamples.FormatNumberValue(.CILevelB * 100, _percentFormat2) & StringTable.ReadString(29421)
            End With

            ' Row is ByRef, so the caller sees one added for each data row appended.
            Row = Row + 1
            Call AutoReportModule.AppendValues(_cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _report, "", 0)

            ' Codes 2, 3, 5 and 6 repeat the row using the second set of fields (DeltaCI2,
            ' Delta02, CILevelB2) and add both star footnotes. Codes 7, 8 and 9 add one fixed
            ' footnote, and other codes add nothing.
            Select Case _looks(0).GSDesign
                Case 2, 3, 5, 6
                    ReDim _cells(10)
                    col = 0
                    With _looks(stage)
                        col = col + 1
                        _cells(col) = stage.ToString & StringTable.ReadString(976413)
                        Select Case _looks(0).AlternativeHypo
                            Case 1
                                col = col + 1
                                If .M1.N > 0 And .M2.N > 0 Then _cells(col) = ListSamples.FormatNumberValue(.Diff + _looks(0).SM, _meanFormat)
                            Case Else
                                col = col + 1
                                If .M1.N > 0 And .M2.N > 0 Then _cells(col) = ListSamples.FormatNumberValue(.Diff - _looks(0).SM, _meanFormat)
                        End Select
                        col = col + 1
                        If .M1.N > 0 And .M2.N > 0 Then _cells(col) = ListSamples.FormatNumberValue(.DeltaCI2(1), _meanFormat)
                        col = col + 1
                        If .M1.N > 0 And .M2.N > 0 Then _cells(col) = ListSamples.FormatNumberValue(.DeltaCI2(2), _meanFormat)
                        col = col + 1
                        If .M1.N > 0 And .M2.N > 0 Then _cells(col) = ListSamples.FormatNumberValue(.Delta02, _meanFormat)
                        col = col + 1
                        If .M1.N > 0 And .M2.N > 0 Then _cells(col) = ListSamples.FormatNumberValue(.CILevelB2 * 100, _percentFormat2) & StringTable.ReadString(29421)
                    End With

                    Row = Row + 1
                    Call AutoReportModule.AppendValues(_cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _report, "", 0)

                    AutoReportModule.AddFooterText(_looks(stage).DeltaOneStar, 0, _report, 0)
                    AutoReportModule.AddFooterText(_looks(stage).DeltaTwoStar, 0, _report, 0)
                Case 7, 8, 9
                    AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, _report, 0)
            End Select
        End If

        ' Layout is applied whether or not details were hidden, so the title and note lines are
        ' also kept together.
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub
End Class
End Namespace
