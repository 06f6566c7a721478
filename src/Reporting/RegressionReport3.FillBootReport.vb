' Writes a bootstrap summary table: a heading cell, then one row per loop pass with max(n_sig, 5)
' rows. The first five rows each carry one statistic (value, mean, mean minus value, value minus
' that difference, S). Rows up to n_sig add a level percentage with its lower and upper limits.
Namespace Reporting
Partial Module RegressionReport3

    Public Sub FillBootReport(ByRef title As String, ByRef valueFormat As String, ByRef levelFormat As String, ByRef statFormat As String, ByRef boot_output As AnalysisModels.BootDetailType, ByRef n_sig As Integer, ByRef sig_levels As Double(), ByRef precision As Integer, ByRef replc_outcome As Reporting2.HeType)
        Dim i As Integer
        Dim rowCount As Integer
        ' At least five rows are written so every statistic appears; n_sig 3 gives 5 rows, while
        ' n_sig 7 gives 7 rows whose last two hold only interval cells.
        If n_sig > 5 Then
            rowCount = n_sig
        Else
            rowCount = 5
        End If
        AutoReportModule.WriteCell(title, 0, replc_outcome, rowCount + 1, True, True, "", StringTable.ReadString(50523), 0)
        For i = 1 To rowCount
            ' Declared inside the loop, so each row starts with empty slots and unfilled cells
            ' stay Nothing.
            Dim items(6) As Object
            Dim J As Double
            Select Case i
                Case 1
                    items(1) = StringTable.ReadString(1167691)
                    items(2) = ListSamples.FormatNumberValue(boot_output.Value, valueFormat)
                Case 2
                    items(1) = StringTable.ReadString(1167720)
                    items(2) = ListSamples.FormatNumberValue(boot_output.Mean, valueFormat)
                Case 3
                    items(1) = StringTable.ReadString(1167749)
                    ' If either input equals -1.7E+308, that value is passed on instead of
                    ' subtracting.
                    If boot_output.Value <> -1.7E+308 And boot_output.Mean <> -1.7E+308 Then
                        J = boot_output.Mean - boot_output.Value
                    Else
                        J = -1.7E+308
                    End If
                    items(2) = ListSamples.FormatNumberValue(J, statFormat)
                Case 4
                    If boot_output.Value <> -1.7E+308 And boot_output.Mean <> -1.7E+308 Then
                        ' Value minus (Mean minus Value): Value 10 and Mean 12 give 10 - 2 = 8.
                        J = boot_output.Value - (boot_output.Mean - boot_output.Value)
                    Else
                        J = -1.7E+308
                    End If
                    items(1) = StringTable.ReadString(1167778)
                    items(2) = ListSamples.FormatNumberValue(J, valueFormat)
                Case 5
                    items(1) = StringTable.ReadString(366056)
                    items(2) = ListSamples.FormatNumberValue(boot_output.S, statFormat)
            End Select
            ' sig_levels, LCL and UCL are read at indexes 1 to n_sig, so each needs at least n_sig
            ' + 1 elements.
            If i <= n_sig Then
                ' Scales the fraction to a percentage, so 0.95 is formatted as 95.
                items(3) = ListSamples.FormatNumberValue(100.0# * sig_levels(i), levelFormat) & StringTable.ReadString(29421)
                items(4) = ListSamples.FormatNumberValue(boot_output.LCL(i), valueFormat)
                items(5) = ListSamples.FormatNumberValue(boot_output.UCL(i), valueFormat)
                items(6) = StringTable.ReadString(244252)
            End If
            AutoReportModule.AppendValues(items(1), 0, items(2), precision, items(6), 0, items(3), precision, items(4), precision, items(5), precision, replc_outcome, "", 0)
        Next i
    End Sub

End Module
End Namespace
