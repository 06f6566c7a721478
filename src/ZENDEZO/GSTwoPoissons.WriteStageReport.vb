' Writes the report block for the final stage to ReportSheet: a title, a header or a short notice,
' one or two rows of that stage's difference, interval bounds, reference delta and confidence
' level, then footers and a keep-together layout. WriteStageReport reads the stage records in
' _looks, with entry 0 holding design-wide settings such as NumStagesFinal and GSDesign. JStart is
' passed by reference and counts rows written. FormatValue turns a cutoff into text only for
' stages past JStart.
Imports Reporting

Namespace ZENDEZO

Partial Public NotInheritable Class GSTwoPoissons

    ''' <summary>
    ''' Returns "" for stages up to JStart, Nothing for the -1.7E+308 sentinel, and otherwise the
    ''' formatted cutoff. All arguments are ByRef, so the caller's Cutoff can change.
    ''' </summary>
    Private Function FormatValue(ByRef J As Integer, ByRef JStart As Integer, ByRef Cutoff As Double, ByRef Precise As String) As String
        If J <= JStart Then
            Return ""
        Else
            If Cutoff = -1.7E+308 Then
                Return vbNullString
            Else
                ' The value is boxed because FormatNumberValue takes an Object by reference. It is
                ' copied back so any change the formatter makes reaches the caller.
                Dim X As Object = Cutoff
                Dim S As String = ListSamples.FormatNumberValue(X, Precise)
                Cutoff = CDbl(X)
                Return S
            End If
        End If
    End Function

#Region " Check, Output, and Store "
    ''' <summary>
    ''' Does anything only when J is the final stage. Any other J returns without writing and leaves
    ''' JStart unchanged.
    ''' </summary>
    Private Sub WriteStageReport(ByVal J As Integer, ByRef JStart As Integer)
        Dim Precise As String
        Dim Tests As Integer
        Dim S As Integer
        'got to get to J.NumStagesFinal data.

        If J = _looks(0).NumStagesFinal Then
            ' Both counters are reset just before the test, so the condition is always true and
            ' the title and header are written on every call that reaches here.
            JStart = 0
            Tests = 0
            If (JStart = 0) Or (Tests = 0) Then
                Tests = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) & J.ToString & StringTable.ReadString(37224), 0, ReportSheet)
                'top line
                If SuppressOutput = 0 Then
                    ' The header labels the p-value column with one of two strings, chosen by
                    ' whether the stage uses the lower or the upper p-value.
                    If _looks(J).PValueLowerOrUpper = 0 Then
                        Precise = StringTable.ReadString(85551)
                    Else
                        Precise = StringTable.ReadString(85614)
                    End If
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, ReportSheet)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) & Precise, 0, ReportSheet)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) & TitleText & StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, ReportSheet)
                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1136319), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, ReportSheet)
                Else
                    ' When output is suppressed, only a blank line and a notice are written. No
                    ' data rows follow, but the layout below still runs.
                    AutoReportModule.AppendFormattedNumber("", 0, ReportSheet, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, ReportSheet, 3)
                End If
            End If

            If SuppressOutput = 0 Then
                ' ReDim without Preserve clears every slot. Slot 0 is unused and cells 1 to 6 map
                ' to the six columns, so a skipped cell is passed on as Nothing.
                ReDim RowBuffer(10) 'dimension text array
                S = 0
                With _looks(J)
                    Select Case _looks(0).GSDesign
                        ' These designs add a suffix to the stage label so it can be told apart
                        ' from the second-delta row or the footers written below.
                        Case 2, 3, 5, 6, 7, 8, 9
                            S += 1
                            RowBuffer(S) = J.ToString & StringTable.ReadString(195739)

                        Case Else
                            S += 1
                            RowBuffer(S) = J.ToString
                    End Select
                    S += 1
                    ' The five value cells are filled only when both samples have a positive N. If
                    ' either N is 0, the row shows just the stage label.
                    If .M1.N > 0 And .M2.N > 0 Then RowBuffer(S) = ListSamples.FormatNumberValue(.Diff, DiffFormat)
                    S += 1
                    If .M1.N > 0 And .M2.N > 0 Then RowBuffer(S) = ListSamples.FormatNumberValue(.DeltaCI(1), DiffFormat)
                    S += 1
                    If .M1.N > 0 And .M2.N > 0 Then RowBuffer(S) = ListSamples.FormatNumberValue(.DeltaCI(2), DiffFormat)
                    S += 1
                    If .M1.N > 0 And .M2.N > 0 Then RowBuffer(S) = ListSamples.FormatNumberValue(.Delta0, DiffFormat)
                    S += 1
                    ' CILevelB is a fraction, so 0.95 becomes 95 before PercentFormat is applied
                    ' and the suffix is added.
                    If .M1.N > 0 And .M2.N > 0 Then RowBuffer(S) = ListSamples.FormatNumberValue(.CILevelB * 100, PercentFormat) & StringTable.ReadString(29421)
                    ' JStart grows by one for each row written, so a design with a second-delta
                    ' row adds 2.
                    JStart += 1
                End With
                AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, ReportSheet, "", 0)
                Select Case _looks(0).GSDesign
                    ' These designs write a second row from the *2 fields, labelled with a
                    ' different suffix, and then the two star footers stored on the stage.
                    Case 2, 3, 5, 6  'Has second set of deltas
                        ReDim RowBuffer(10) 'dimension text array
                        S = 0
                        With _looks(J)
                            S += 1
                            RowBuffer(S) = J.ToString & StringTable.ReadString(976413)
                            S += 1
                            If .M1.N > 0 And .M2.N > 0 Then RowBuffer(S) = ListSamples.FormatNumberValue(.Diff, DiffFormat)
                            S += 1
                            If .M1.N > 0 And .M2.N > 0 Then RowBuffer(S) = ListSamples.FormatNumberValue(.DeltaCI2(1), DiffFormat)
                            S += 1
                            If .M1.N > 0 And .M2.N > 0 Then RowBuffer(S) = ListSamples.FormatNumberValue(.DeltaCI2(2), DiffFormat)
                            S += 1
                            If .M1.N > 0 And .M2.N > 0 Then RowBuffer(S) = ListSamples.FormatNumberValue(.Delta02, DiffFormat)
                            S += 1
                            If .M1.N > 0 And .M2.N > 0 Then RowBuffer(S) = ListSamples.FormatNumberValue(.CILevelB2 * 100, PercentFormat) & StringTable.ReadString(29421)
                            JStart += 1
                        End With
                        AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, ReportSheet, "", 0)
                        AutoReportModule.AddFooterText(_looks(J).DeltaOneStar, 0, ReportSheet, 0)
                        AutoReportModule.AddFooterText(_looks(J).DeltaTwoStar, 0, ReportSheet, 0)
                    ' These designs have no second row, but one fixed footer is still added.
                    Case 7, 8, 9
                        AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, ReportSheet, 0)
                End Select
            End If
            ' The layout is applied on every final-stage call, even when output is suppressed.
            AutoReportModule.ApplyKeepTogetherLayout(ReportSheet, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
    End Sub
#End Region

End Class

End Namespace
