' Builds the final-stage results block of a group sequential two-sample t-test report and appends
' it to the shared _report object. WriteStageRow acts only for the stage equal to
' _looks(0).NumStagesFinal. It writes a title and a hypothesis or two-sided header, then in
' one-sided mode fills the class-level RowBuffer with one or two table rows from that stage's
' _looks entry, and finally applies the keep-together layout. FormatValue is a separate helper
' that turns a sample size into display text.
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansT
#Region " Group Sequential T-Test "

#End Region


    '=======================


    Private Function FormatValue(ByRef StageCount As Integer, ByRef NumStarts As Integer, ByRef NewSampleSize As Double, ByRef Units As String) As String

        ' Stages up to NumStarts get an empty cell. Beyond that, -1.7E+308 means no value, and
        ' then nothing is assigned, so the caller receives Nothing.
        If (StageCount <= NumStarts) Then
            FormatValue = ""
        ElseIf (NewSampleSize <> -1.7E+308) Then
            FormatValue = Reporting.ListSamples.FormatNumberValue(NewSampleSize, Units)
        End If

    End Function


    Private Sub WriteStageRow(ByVal StageNo As Integer, ByRef RowCount As Integer)

        ' Any other stage returns at once and leaves RowCount untouched.
        If (StageNo <> _looks(0).NumStagesFinal) Then Exit Sub

        RowCount = 0

        ' HeaderDone is a fresh local at zero and RowCount was just reset, so the header block
        ' runs on every call that passes the stage check.
        Dim HeaderDone As Integer

        If (RowCount = 0) Or (HeaderDone = 0) Then
            HeaderDone = 1

            ' Title
            Reporting.AutoReportModule.SetReportTitleOnly("Group " & StageNo.ToString & " Results", 0, _report)

            If (_reportMode = 0) Then   ' One-Sided

                Dim TString As String
                ' A PValueLowerOrUpper of 0 gives "Upper"; any other value gives "Lower".
                If (_looks(StageNo).PValueLowerOrUpper = 0) Then
                    TString = "Upper"
                Else
                    TString = "Lower"
                End If
                ' Hypotheses
                Reporting.AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "Statistical Hypotheses", 0, _report)
                Reporting.AutoReportModule.Invoke("", 0, "Alternative Hypothesis: ", 0, "H", 0, "", 0, "", 0, ": " & TString, 0, _report)
                Reporting.AutoReportModule.Invoke("", 0, "Null Hypothesis: ", 0, ": " & _studyTitle & " = 0", 0, "", 0, "", 0, "This hypothesis is not used in the calculation and is shown for completeness only.", 0, _report)
                Reporting.AutoReportModule.Invoke("", 0, "", 0, "Upper", 0, "Lower", 0, "", 0, "", 0, _report)

            Else

                ' Two-sided mode writes only these header lines and no table rows, so RowCount
                ' stays 0.
                Reporting.AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
                Reporting.AutoReportModule.AppendFormattedNumber("Two-Sided", 0, _report, 3)

            End If

        End If

        If (_reportMode = 0) Then   ' One-Sided

            ' ReDim gives the class-level RowBuffer 11 empty slots; slots 1 to 6 feed AppendValues
            ' and slot 0 is unused.
            ReDim RowBuffer(10)
            Dim AddedRows As Integer = 0

            ' Designs 2, 3, 5, 6, 7, 8 and 9 label the row with the stage number followed by
            ' "Alpha", e.g. "3 Alpha"; other designs show the number alone.
            Select Case _looks(0).GSDesign

                Case 2, 3, 5, 6, 7, 8, 9
                    AddedRows = AddedRows + 1
                    RowBuffer(AddedRows) = StageNo.ToString & " Alpha"

                Case Else
                    AddedRows = AddedRows + 1
                    RowBuffer(AddedRows) = StageNo.ToString

            End Select

            AddedRows = AddedRows + 1
            ' Each value cell is filled only when both groups have N above zero; otherwise it
            ' stays Nothing and prints as an empty column.
            If (_looks(StageNo).M1.N > 0.0 And _looks(StageNo).M2.N > 0.0) Then RowBuffer(AddedRows) = Reporting.ListSamples.FormatNumberValue(_looks(StageNo).Diff, _meanFormat)

            AddedRows = AddedRows + 1
            If (_looks(StageNo).M1.N > 0.0 And _looks(StageNo).M2.N > 0.0) Then RowBuffer(AddedRows) = Reporting.ListSamples.FormatNumberValue(_looks(StageNo).DeltaCI(1), _meanFormat)

            AddedRows = AddedRows + 1
            If (_looks(StageNo).M1.N > 0.0 And _looks(StageNo).M2.N > 0.0) Then RowBuffer(AddedRows) = Reporting.ListSamples.FormatNumberValue(_looks(StageNo).DeltaCI(2), _meanFormat)

            AddedRows = AddedRows + 1
            If (_looks(StageNo).M1.N > 0.0 And _looks(StageNo).M2.N > 0.0) Then RowBuffer(AddedRows) = Reporting.ListSamples.FormatNumberValue(_looks(StageNo).Delta0, _meanFormat)

            AddedRows = AddedRows + 1
            ' CILevelB is multiplied by 100, e.g. 0.95 becomes 95, before formatting and adding
            ' "%".
            If (_looks(StageNo).M1.N > 0.0 And _looks(StageNo).M2.N > 0.0) Then RowBuffer(AddedRows) = Reporting.ListSamples.FormatNumberValue(_looks(StageNo).CILevelB * 100.0, _percentFormat) & "%"

            ' RowCount is passed ByRef and ends at 1 here, or 2 after the conditional row.
            RowCount = RowCount + 1
            Reporting.AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, _report, "", 0)

            Select Case _looks(0).GSDesign

                Case 2, 3, 5, 6

                    ' Re-dimensioning clears the first row's values before the conditional row,
                    ' which reads the second set of fields.
                    ReDim RowBuffer(10)
                    AddedRows = 0

                    AddedRows = AddedRows + 1
                    RowBuffer(AddedRows) = StageNo.ToString & " Conditional Alpha"

                    AddedRows = AddedRows + 1
                    If (_looks(StageNo).M1.N > 0.0 And _looks(StageNo).M2.N > 0.0) Then RowBuffer(AddedRows) = Reporting.ListSamples.FormatNumberValue(_looks(StageNo).Diff, _meanFormat)

                    AddedRows = AddedRows + 1
                    If (_looks(StageNo).M1.N > 0.0 And _looks(StageNo).M2.N > 0.0) Then RowBuffer(AddedRows) = Reporting.ListSamples.FormatNumberValue(_looks(StageNo).DeltaCI2(1), _meanFormat)

                    AddedRows = AddedRows + 1
                    If (_looks(StageNo).M1.N > 0.0 And _looks(StageNo).M2.N > 0.0) Then RowBuffer(AddedRows) = Reporting.ListSamples.FormatNumberValue(_looks(StageNo).DeltaCI2(2), _meanFormat)

                    AddedRows = AddedRows + 1
                    If (_looks(StageNo).M1.N > 0.0 And _looks(StageNo).M2.N > 0.0) Then RowBuffer(AddedRows) = Reporting.ListSamples.FormatNumberValue(_looks(StageNo).Delta02, _meanFormat)

                    AddedRows = AddedRows + 1
                    If (_looks(StageNo).M1.N > 0.0 And _looks(StageNo).M2.N > 0.0) Then RowBuffer(AddedRows) = Reporting.ListSamples.FormatNumberValue(_looks(StageNo).CILevelB2 * 100.0, _percentFormat) & "%"

                    RowCount = RowCount + 1
                    Reporting.AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, _report, "", 0)

                    ' Only designs 2, 3, 5 and 6 add these two footers.
                    Reporting.AutoReportModule.AddFooterText(_looks(StageNo).DeltaOneStar, 0, _report, 0)
                    Reporting.AutoReportModule.AddFooterText(_looks(StageNo).DeltaTwoStar, 0, _report, 0)

                Case 7, 8, 9

                    ' Designs 7, 8 and 9 get this footer label but no second row.
                    Reporting.AutoReportModule.AddFooterText("Stopping Threshold:", 0, _report, 0)

            End Select

        End If

        ' The layout runs in both modes, after all rows and footers for the stage are appended.
        Reporting.AutoReportModule.ApplyKeepTogetherLayout(_report, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
End Class
End Namespace
