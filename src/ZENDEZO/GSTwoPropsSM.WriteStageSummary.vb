' Appends to Report the summary table for the final interim analysis: a title, column headers, one
' or two rows of estimates and interval bounds, design-dependent footers, and a layout call.
' WriteStageSummary does this only when the stage number it gets equals the final stage count in
' _looks(0); for any other stage it writes nothing. Design-wide settings (GSDesign,
' AlternativeHypo, SM) come from _looks(0) and per-stage results from _looks(i). The class-level
' RowValues buffer is rebuilt for each row before being handed to AppendValues.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsSM
    
    ''' <summary>
    ''' Returns an empty string while i is at or below iOrder, otherwise p formatted with Prec; when
    ''' p equals exactly -1.7E+308 neither branch assigns a, so the result is Nothing rather than
    ''' empty. All parameters are ByRef, yet none is written.
    ''' </summary>
    Private Function FormatCell(ByRef i As Integer, ByRef iOrder As Integer, ByRef p As Double, ByRef Prec As String) As String
        Dim a As String
        If i <= iOrder Then
            a = ""
        ElseIf p <> -1.7E+308 Then
            a = Reporting.ListSamples.FormatNumberValue(p, Prec)
        End If

        FormatCell = a

    End Function
    
    ''' <summary>
    ''' For any other i nothing is written and iOrder keeps its value; for the final stage iOrder is
    ''' reset and returns the number of data rows written: 1 or 2 under OutputMode 0, and 0
    ''' otherwise.
    ''' </summary>
    Private Sub WriteStageSummary(ByVal i As Integer, ByRef iOrder As Integer)
        
        If i = _looks(0).NumStagesFinal Then
            iOrder = 0
            Dim a As Integer = 0
            Dim st As String
            Dim j As Integer
            
            
            ' iOrder and a were both zeroed just above, so this block runs on every call that
            ' reaches here.
            If iOrder = 0 Or a = 0 Then
                a = 1
                Reporting.AutoReportModule.SetReportTitleOnly("Information For Interim Analysis #" & i.ToString & ":", 0, Report)
                ' OutputMode 0 writes the four header rows; any other mode writes only a blank
                ' line and a note, and the data rows below are skipped as well.
                If OutputMode = 0 Then
                    ' The significance label follows this stage's PValueLowerOrUpper: 0 picks one
                    ' table string, any other value the other.
                    If _looks(i).PValueLowerOrUpper = 0 Then
                        st = Reporting.StringTable.ReadString(85551)
                    Else
                        st = Reporting.StringTable.ReadString(85614)
                    End If
                        Reporting.AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "Hypothesis Test to Confirm", 0, Report)
                    Reporting.AutoReportModule.Invoke("", 0, "Numerator", 0, "Standard Error", 0, "", 0, "", 0, "Significance at " & st, 0, Report)
                        Reporting.AutoReportModule.Invoke("", 0, "Statistic", 0, Reporting.StringTable.ReadString(1125706) & ReportLabel & " Interim Analysis", 0, "", 0, Reporting.StringTable.ReadString(1125768), 0, "Entire Study", 0, Report)
                    ' The two branches differ only in the comparison sign after Z<sub>1</sub>:
                    ' AlternativeHypo 1 takes one sign, every other value the opposite one.
                    Select Case _looks(0).AlternativeHypo
                        Case 1
                            Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, "Z<sub>1</sub> " & VB.ChrW(8805), 0, Reporting.StringTable.ReadString(85551), 0, Reporting.StringTable.ReadString(85614), 0, Reporting.StringTable.ReadString(1125777), 0, Reporting.StringTable.ReadString(1125794), 0, Report)
                        Case Else
                            Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, "Z<sub>1</sub> " & VB.ChrW(8804), 0, Reporting.StringTable.ReadString(85551), 0, Reporting.StringTable.ReadString(85614), 0, Reporting.StringTable.ReadString(1125777), 0, Reporting.StringTable.ReadString(1125794), 0, Report)
                    End Select
                Else
                    Reporting.AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
                    Reporting.AutoReportModule.AppendFormattedNumber("The last interim analysis has been reached, so there is no further need to include a table to test for a change in stage.", 0, Report, 3)
                End If
            End If
            If OutputMode = 0 Then
                ' ReDim without Preserve clears all eleven slots, so a cell skipped by the N
                ' checks below reaches AppendValues as Nothing; slot 0 is never filled.
                ReDim RowValues(10)
                j = 0
                With _looks(i)
                    ' Designs 2, 3, 5, 6, 7, 8 and 9 add a table-string suffix to the stage number
                    ' in the first cell.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 7, 8, 9
                            j += 1
                            RowValues(j) = i.ToString & Reporting.StringTable.ReadString(195739)
                        Case Else
                            j += 1
                            RowValues(j) = i.ToString
                    End Select
                    ' With AlternativeHypo 1, SM is added to Diff, otherwise subtracted: Diff 0.12
                    ' and SM 0.05 give 0.17 or 0.07.
                    Select Case _looks(0).AlternativeHypo
                        Case 1
                            j += 1
                            If .M1.N > 0 And .M2.N > 0 Then RowValues(j) = Reporting.ListSamples.FormatNumberValue(.Diff + _looks(0).SM, NumberFormat)
                        Case Else
                            j += 1
                            If .M1.N > 0 And .M2.N > 0 Then RowValues(j) = Reporting.ListSamples.FormatNumberValue(.Diff - _looks(0).SM, NumberFormat)
                    End Select
                    j += 1
                    ' Each value cell needs both M1 and M2 to have N above zero, while the stage
                    ' label in the first cell is written regardless.
                    If .M1.N > 0 And .M2.N > 0 Then RowValues(j) = Reporting.ListSamples.FormatNumberValue(.DeltaCI(1), NumberFormat)
                    j += 1
                    If .M1.N > 0 And .M2.N > 0 Then RowValues(j) = Reporting.ListSamples.FormatNumberValue(.DeltaCI(2), NumberFormat)
                    j += 1
                    If .M1.N > 0 And .M2.N > 0 Then RowValues(j) = Reporting.ListSamples.FormatNumberValue(.Delta0, NumberFormat)
                    j += 1
                    ' CILevelB is scaled by 100 before formatting, so 0.95 is formatted as 95 and
                    ' then gets a percent sign.
                    If .M1.N > 0 And .M2.N > 0 Then RowValues(j) = Reporting.ListSamples.FormatNumberValue(.CILevelB * 100, PercentFormat) & "%"
                    ' Counts the row before AppendValues sends cells 1 through 6.
                    iOrder = iOrder + 1
                    Reporting.AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, Report, "", 0)
                    ' Designs 2, 3, 5 and 6 add a second row built the same way from DeltaCI2,
                    ' Delta02 and CILevelB2, plus two footers; designs 7, 8 and 9 get only a note;
                    ' other designs add nothing more.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6
                            ' Cleared again so no first-row value carries into this row when the N
                            ' checks fail.
                            ReDim RowValues(10)
                            j = 0
                            With _looks(i)
                                j += 1
                                RowValues(j) = i.ToString & " For Confirmatory Test"
                                Select Case _looks(0).AlternativeHypo
                                    Case 1
                                        j += 1
                                        If .M1.N > 0 And .M2.N > 0 Then RowValues(j) = Reporting.ListSamples.FormatNumberValue(.Diff + _looks(0).SM, NumberFormat)
                                    Case Else
                                        j += 1
                                        If .M1.N > 0 And .M2.N > 0 Then RowValues(j) = Reporting.ListSamples.FormatNumberValue(.Diff - _looks(0).SM, NumberFormat)
                                End Select
                                j += 1
                                If .M1.N > 0 And .M2.N > 0 Then RowValues(j) = Reporting.ListSamples.FormatNumberValue(.DeltaCI2(1), NumberFormat)
                                j += 1
                                If .M1.N > 0 And .M2.N > 0 Then RowValues(j) = Reporting.ListSamples.FormatNumberValue(.DeltaCI2(2), NumberFormat)
                                j += 1
                                If .M1.N > 0 And .M2.N > 0 Then RowValues(j) = Reporting.ListSamples.FormatNumberValue(.Delta02, NumberFormat)
                                j += 1
                                If .M1.N > 0 And .M2.N > 0 Then RowValues(j) = Reporting.ListSamples.FormatNumberValue(.CILevelB2 * 100, PercentFormat) & "%"
                                iOrder = iOrder + 1
                                Reporting.AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, Report, "", 0)
                                Reporting.AutoReportModule.AddFooterText(_looks(i).DeltaOneStar, 0, Report, 0)
                                Reporting.AutoReportModule.AddFooterText(_looks(i).DeltaTwoStar, 0, Report, 0)
                            End With
                        Case 7, 8, 9
                            Reporting.AutoReportModule.AddFooterText("Note, the confidence interval(s) are only appropriate to be interpreted after the design has been completed or is stopped and all data has been collected.", 0, Report, 0)
                    End Select
                End With
            End If
            ' Called once after all content from this call has been appended, in either
            ' OutputMode.
            Reporting.AutoReportModule.ApplyKeepTogetherLayout(Report, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If

    End Sub
End Class
End Namespace
