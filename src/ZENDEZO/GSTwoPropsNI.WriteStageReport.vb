' Writes the final-stage section of a group-sequential two-proportion report: a title, header
' rows, and one or two result rows built cell by cell in RowBuffer. WriteStageReport does all the
' work and acts only for the final stage. The caller's j is reset and then counts the result rows
' written. _looks(0) supplies design-wide settings such as the design code, alternative direction
' and NIM, and _looks(i) supplies the stage's own results. _displayMode picks between the full
' table and a short two-line form.
Imports RENLEVO.Statistics
Imports RENLEVO
Imports RENLEVO.DataGrid
Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsNI
#Region " Classwide Variables "

    ''' <summary>
    ''' Object array reused for each table row; it is reallocated with ReDim before every fill, so
    ''' values from an earlier row never carry over, and cells stay Nothing when no value is
    ''' written.
    ''' </summary>
    Dim RowBuffer As Object()

#End Region

#Region " Temp Variables "


#End Region

#Region " First Findings "

 

    ''' <summary>
    ''' Gives an empty string when i is not greater than j; otherwise formats x with form through a
    ''' boxed copy, and writes the boxed value back to x so the caller sees any change the formatter
    ''' makes.
    ''' </summary>
    Private Function FormatValue(ByRef i As Integer, ByRef j As Integer, ByRef x As Double, ByRef form As String) As String

        If i <= j Then
            FormatValue = ""
        Else
            ' When x equals -1.7E+308 no formatting is done and the return value is never
            ' assigned.
            If x <> -1.7E+308 Then
                Dim vo As Object : vo = x
                FormatValue = ListSamples.FormatNumberValue(vo, form)
                x = CDbl(vo)
            End If
        End If

    End Function

#End Region

#Region " Calculation Section "
 
    ''' <summary>
    ''' i is the stage number and j is ByRef, so the caller gets back the number of result rows
    ''' appended: 0 when i is not the final stage, 1 for most designs, and 2 for designs 2, 3, 5 and
    ''' 6 in display mode 0.
    ''' </summary>
    Private Sub WriteStageReport(ByVal i As Integer, ByRef j As Integer)

        ' Every other stage is skipped entirely, with no title, rows or layout.
        If i = _looks(0).NumStagesFinal Then
            j = 0
            Dim l As Integer : l = 0
            If (j = 0 Or l = 0) Then
                l = 1
                ' The stage number is placed between two table strings to form the section title.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) + i.ToString + StringTable.ReadString(37224), 0, Report)
                If _displayMode = 0 Then
                    Dim x As String
                    ' The stage's own PValueLowerOrUpper selects which of two strings ends the
                    ' header line.
                    If _looks(i).PValueLowerOrUpper = 0 Then
                        x = StringTable.ReadString(85551)
                    Else
                        x = StringTable.ReadString(85614)
                    End If
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, Report)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) + x, 0, Report)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) + _groupOneLabel + StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, Report)
                    ' Alternative 1 uses a different column-header string; all other values share
                    ' the second one.
                    Select Case _looks(0).AlternativeHypo
                        Case 1
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1137521), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, Report)
                        Case Else
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1137548), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, Report)
                    End Select
                Else
                    ' In the short form only two formatted lines follow the title, and no result
                    ' rows are counted.
                    AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, Report, 3)
                End If
            End If
            If _displayMode = 0 Then
                '-----Hypothesis Test Section-----
                ReDim RowBuffer(10)
                ' x is a cursor that is incremented before each write, so cells fill RowBuffer(1)
                ' to (6) and index 0 stays unused.
                Dim x As Integer : x = 0
                Select Case _looks(0).GSDesign
                    ' These design codes add a suffix to the stage label, which sets this row
                    ' apart from the second row written below.
                    Case 2, 3, 5, 6, 7, 8, 9
                        x += 1
                        RowBuffer(x) = i.ToString + StringTable.ReadString(195739)
                    Case Else
                        x += 1
                        RowBuffer(x) = i.ToString
                End Select

                ' The NIM is subtracted for alternative 1 and added otherwise; with Diff 0.05 and
                ' NIM 0.10 the cell shows -0.05 or 0.15. Every numeric cell needs both groups' N
                ' above zero, otherwise it stays Nothing.
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        x += 1
                        If _looks(i).M1.N > 0 And _looks(i).M2.N > 0 Then RowBuffer(x) = ListSamples.FormatNumberValue(_looks(i).Diff - _looks(0).NIM, ValueFormat)
                    Case Else
                        x += 1
                        If _looks(i).M1.N > 0 And _looks(i).M2.N > 0 Then RowBuffer(x) = ListSamples.FormatNumberValue(_looks(i).Diff + _looks(0).NIM, ValueFormat)
                End Select

                x += 1
                If _looks(i).M1.N > 0 And _looks(i).M2.N > 0 Then RowBuffer(x) = ListSamples.FormatNumberValue(_looks(i).DeltaCI(1), ValueFormat)
                x += 1
                If _looks(i).M1.N > 0 And _looks(i).M2.N > 0 Then RowBuffer(x) = ListSamples.FormatNumberValue(_looks(i).DeltaCI(2), ValueFormat)

                x += 1
                If _looks(i).M1.N > 0 And _looks(i).M2.N > 0 Then RowBuffer(x) = ListSamples.FormatNumberValue(_looks(i).Delta0, ValueFormat)

                x += 1
                ' CILevelB is scaled by 100 before formatting, so 0.95 is shown as 95 followed by
                ' a suffix string.
                If _looks(i).M1.N > 0 And _looks(i).M2.N > 0 Then RowBuffer(x) = ListSamples.FormatNumberValue(_looks(i).CILevelB * 100, _percentFormat) & StringTable.ReadString(29421)
                j += 1
                AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, Report, "", 0)
                Select Case _looks(0).GSDesign
                    ' Designs 2, 3, 5 and 6 add a second row built from the DeltaCI2, Delta02 and
                    ' CILevelB2 results of the same stage.
                    Case 2, 3, 5, 6
                        ReDim RowBuffer(10)
                        x = 0
                        ' t refers to the same array as _looks, and s is the same stage as i.
                        Dim t As GroupSequentialModule.LookType() : t = _looks
                        Dim s As Integer : s = i
                        x += 1
                        RowBuffer(x) = i.ToString + StringTable.ReadString(976413)
                        Select Case _looks(0).AlternativeHypo
                            Case 1
                                x += 1
                                If t(s).M1.N > 0 And t(s).M2.N > 0 Then RowBuffer(x) = ListSamples.FormatNumberValue(t(s).Diff - _looks(0).NIM, ValueFormat)
                            Case Else
                                x += 1
                                If t(s).M1.N > 0 And t(s).M2.N > 0 Then RowBuffer(x) = ListSamples.FormatNumberValue(t(s).Diff + _looks(0).NIM, ValueFormat)
                        End Select
                        x += 1
                        If t(s).M1.N > 0 And t(s).M2.N > 0 Then RowBuffer(x) = ListSamples.FormatNumberValue(t(s).DeltaCI2(1), ValueFormat)

                        x += 1
                        If t(s).M1.N > 0 And t(s).M2.N > 0 Then RowBuffer(x) = ListSamples.FormatNumberValue(t(s).DeltaCI2(2), ValueFormat)

                        x += 1
                        If t(s).M1.N > 0 And t(s).M2.N > 0 Then RowBuffer(x) = ListSamples.FormatNumberValue(t(s).Delta02, ValueFormat)

                        x += 1
                        If t(s).M1.N > 0 And t(s).M2.N > 0 Then RowBuffer(x) = ListSamples.FormatNumberValue(t(s).CILevelB2 * 100, _percentFormat) & StringTable.ReadString(29421)
                        j += 1
                        AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, Report, "", 0)
                        ' The stage's DeltaOneStar and DeltaTwoStar texts become footers under
                        ' both rows.
                        AutoReportModule.AddFooterText(_looks(i).DeltaOneStar, 0, Report, 0)
                        AutoReportModule.AddFooterText(_looks(i).DeltaTwoStar, 0, Report, 0)


                    ' Designs 7, 8 and 9 get a single fixed footer string and no second row.
                    Case 7, 8, 9
                        AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, Report, 0)
                End Select

            End If
            ' Runs for the final stage in either display mode, after all rows and footers of the
            ' section have been added.
            AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If

    End Sub

 


#End Region

End Class
End Namespace
