' Writes two tables of a ZIP regression summary into the shared ReportBuffer, using the shared
' RowBuffer as scratch storage for one row at a time. WriteDescriptiveStats lists mean, minimum
' and maximum for the response, the optional frequency and weight variables, then the X variables
' of Mdl(0) and Mdl(1). WriteCoefficientTable lists each coefficient with its exponent and an
' exponentiated confidence interval built from the inverse Hessian diagonal and ZAlpha. Both
' routines finish by calling ApplyKeepTogetherLayout with identical arguments.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ZIPcode


  Private Sub WriteDescriptiveStats(ByRef d As ZIPRegSumType)

    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(108516), 0, ReportBuffer)
    AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, ReportBuffer)
    ' With zero total weight only the title and header rows are written, and
    ' ApplyKeepTogetherLayout is never reached.
    If d.Mdl(0).SumWeights = 0 Then Exit Sub
    ' Indices 0 to 4 are allocated, but only slots 1 to 4 are used, as label, mean, minimum and
    ' maximum.
    ReDim RowBuffer(4)

    '/* Report Means and Min, Max */
    Dim i As Integer = d.Mdl(0).NumNXVars + 1
    ' The Y, frequency and weight statistics sit just past the X slots, at NumNXVars plus 1, 2 and
    ' 3; with NumNXVars = 4 they are at 5, 6 and 7.
    RowBuffer(1) = d.Mdl(0).Vars(d.Mdl(0).YPos).VarNameLabel
    ' When SumWeights is negative the mean is skipped, and that cell keeps whatever RowBuffer(2)
    ' already held.
    If d.Mdl(0).SumWeights > 0 Then RowBuffer(2) = ListSamples.FormatNumberValue(d.Mdl(0).Mean(i) / d.Mdl(0).SumWeights, FormatStrings(12))
    RowBuffer(3) = ListSamples.FormatNumberValue(d.Mdl(0).MinHold(i), FormatStrings(12))
    RowBuffer(4) = ListSamples.FormatNumberValue(d.Mdl(0).MaxHold(i), FormatStrings(12))
    AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), TableFlags, RowBuffer(3), TableFlags, RowBuffer(4), TableFlags, ReportBuffer, "", 0)

    '/* Report Frequency */
    If d.Mdl(0).NumFreqs > 0 Then
      i = d.Mdl(0).NumNXVars + 2
      RowBuffer(1) = d.Mdl(0).Vars(d.Mdl(0).FPos).VarNameLabel
      ' Unlike the other rows, the frequency mean is divided by the count N rather than by
      ' SumWeights.
      If d.Mdl(0).N > 0 Then RowBuffer(2) = ListSamples.FormatNumberValue(d.Mdl(0).Mean(i) / d.Mdl(0).N, FormatStrings(12))
      RowBuffer(3) = ListSamples.FormatNumberValue(d.Mdl(0).MinHold(i), FormatStrings(12))
      RowBuffer(4) = ListSamples.FormatNumberValue(d.Mdl(0).MaxHold(i), FormatStrings(12))
      Dim Note As String = ""
      ' The note is attached only when the frequency variable has a positive position in Vars.
      If d.Mdl(0).FPos > 0 Then Note = StringTable.ReadString(1413408)
      AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), TableFlags, RowBuffer(3), TableFlags, RowBuffer(4), TableFlags, Note, 0, ReportBuffer, "", 0)
    End If

    '/* Report Weight */
    If d.Mdl(0).NumTVars > 0 Then
      i = d.Mdl(0).NumNXVars + 3
      RowBuffer(1) = d.Mdl(0).Vars(d.Mdl(0).TPos).VarNameLabel
      If d.Mdl(0).SumWeights > 0 Then RowBuffer(2) = ListSamples.FormatNumberValue(d.Mdl(0).Mean(i) / d.Mdl(0).SumWeights, FormatStrings(12))
      RowBuffer(3) = ListSamples.FormatNumberValue(d.Mdl(0).MinHold(i), FormatStrings(12))
      RowBuffer(4) = ListSamples.FormatNumberValue(d.Mdl(0).MaxHold(i), FormatStrings(12))
      AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), TableFlags, RowBuffer(3), TableFlags, RowBuffer(4), TableFlags, ReportBuffer, "", 0)
    End If

    '/* Report X variables */
    AutoReportModule.AppendRow(ReportBuffer)
    For i = 1 To d.Mdl(0).NumNXVars
      ' Re-dimensioning on every row clears the previous row, so a skipped mean appears blank.
      ReDim RowBuffer(4)
      RowBuffer(1) = "  " & d.Mdl(0).Vars(i).VarNameLabel
      If d.Mdl(0).SumWeights > 0 Then RowBuffer(2) = ListSamples.FormatNumberValue(d.Mdl(0).Mean(i) / d.Mdl(0).SumWeights, FormatStrings(12))
      RowBuffer(3) = ListSamples.FormatNumberValue(d.Mdl(0).MinHold(i), FormatStrings(12))
      RowBuffer(4) = ListSamples.FormatNumberValue(d.Mdl(0).MaxHold(i), FormatStrings(12))
      AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), TableFlags, RowBuffer(3), TableFlags, RowBuffer(4), TableFlags, ReportBuffer, "", 0)
    Next i

    '/* Report X variables in First Equation */
    AutoReportModule.AppendRow(ReportBuffer)
    For i = 1 To d.Mdl(1).NumNXVars
      ReDim RowBuffer(4)
      RowBuffer(1) = "  L1 = " & d.Mdl(1).Vars(i).VarNameLabel
      ' Means of the first-equation variables come from Mdl(1) but are divided by the weight total
      ' of Mdl(0).
      If d.Mdl(0).SumWeights > 0 Then RowBuffer(2) = ListSamples.FormatNumberValue(d.Mdl(1).Mean(i) / d.Mdl(0).SumWeights, FormatStrings(12))
      RowBuffer(3) = ListSamples.FormatNumberValue(d.Mdl(1).MinHold(i), FormatStrings(12))
      RowBuffer(4) = ListSamples.FormatNumberValue(d.Mdl(1).MaxHold(i), FormatStrings(12))
      AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), TableFlags, RowBuffer(3), TableFlags, RowBuffer(4), TableFlags, ReportBuffer, "", 0)
    Next i

    AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

  End Sub

  ''' <summary>
  ''' Writes one row per coefficient; J indexes Beta and HessInv across Mdl(0) terms followed by
  ''' Mdl(1) terms.
  ''' </summary>
  Private Sub WriteCoefficientTable(ByRef d As ZIPRegSumType, ByRef e As ZIPSubModelType)

    ' Resetting the counter makes the header block print before the first row.
    PrintedRowCount = 0
    Dim KK As Integer = 0
    Dim J As Integer

    Dim i As Integer = 1
    ' When Mdl(0) has an intercept the loop starts at 2, skipping coefficient 1.
    If d.Mdl(0).Intercept = 1 Then i = 2

    For J = i To e.NumActiveXs

      If PrintedRowCount = 0 Then
        ChartHelpers.PollForCancel()
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659326), 0, ReportBuffer)
        AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(971145), 0, "  " & d.CcStr & StringTable.ReadString(991125), 0, ReportBuffer)
        AutoReportModule.Invoke("", 0, StringTable.ReadString(847827), 0, StringTable.ReadString(850397), 0, StringTable.ReadString(1113997), 0, ReportBuffer)
        AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(980351), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, ReportBuffer)
        AutoReportModule.WriteCell(StringTable.ReadString(769496), 0, ReportBuffer, d.Mdl(0).NumXs + 2, False, True, "", StringTable.ReadString(50523), 0)
      End If

      '/* Otherwise Actual Report */
      PrintedRowCount = PrintedRowCount + 1
      ReDim RowBuffer(5)

      '/* Set Up Temp Array for Look and Beta */
      If J <= d.Mdl(0).NumXs Then
        RowBuffer(1) = d.Mdl(0).df(J).Label
      Else
        If KK = 0 Then
          ' KK makes this section heading appear once, just before the first Mdl(1) row; its span
          ' is the number of rows remaining plus 3.
          AutoReportModule.WriteCell(StringTable.ReadString(1413471), 0, ReportBuffer, e.NumActiveXs - J + 3, True, True, "", StringTable.ReadString(50523), 0)
          KK = 1
        End If
        RowBuffer(1) = d.Mdl(1).df(J - d.Mdl(0).NumXs).Label
      End If
      RowBuffer(2) = ListSamples.FormatNumberValue(e.Beta(J), FormatStrings(1))

      '/* If Beta Too Large, Set Up for Zero Stat Analysis */
      '/* Otherwise Standard Report for Stats */
      If e.Beta(J) > 100 Then
        RowBuffer(3) = -1.7E+308
        RowBuffer(4) = -1.7E+308
        RowBuffer(5) = -1.7E+308
      Else
        RowBuffer(3) = ListSamples.FormatNumberValue(Math.Exp(e.Beta(J)), FormatStrings(14))
        Dim tMatrix1 As Double
        ' The standard error is the square root of the diagonal entry; for Beta = 0.5, variance
        ' 0.04 and ZAlpha 1.96, the bounds 0.108 and 0.892 become 1.114 and 2.440.
        Dim tMatrix As Double = e.HessInv(J, J)
        If (tMatrix > 0.0) Then
          tMatrix = Math.Sqrt(tMatrix)
          tMatrix1 = e.Beta(J) - (d.ZAlpha * tMatrix)
          Dim Matrix2 As Double = e.Beta(J) + (d.ZAlpha * tMatrix)

          ' Each bound is exponentiated only when it is below 100, otherwise it gets the -1.7E+308
          ' value.
          If tMatrix1 < 100 Then
            tMatrix1 = Math.Exp(tMatrix1)
          Else
            tMatrix1 = -1.7E+308
          End If
          If Matrix2 < 100 Then
            Matrix2 = Math.Exp(Matrix2)
          Else
            Matrix2 = -1.7E+308
          End If
          RowBuffer(4) = ListSamples.FormatNumberValue(tMatrix1, FormatStrings(14))
          RowBuffer(5) = ListSamples.FormatNumberValue(Matrix2, FormatStrings(14))
        Else
          ' A non-positive variance leaves no standard error, so only the interval columns get the
          ' -1.7E+308 value.
          RowBuffer(4) = -1.7E+308
          RowBuffer(5) = -1.7E+308
        End If
      End If
      '/* Update Report Box */
      If RowBuffer(1) <> "Intercept" Then
        ' A label longer than SkipChars goes in its own two-column cell, followed by the values
        ' with a blank label.
        If Len(RowBuffer(1)) > d.SkipChars Then
          AutoReportModule.WriteCell(RowBuffer(1), 0, ReportBuffer, 2, False, False, "", StringTable.ReadString(50523), 0)
          AutoReportModule.AppendValues("", 0, RowBuffer(2), TableFlags, RowBuffer(3), TableFlags, RowBuffer(4), TableFlags, RowBuffer(5), TableFlags, ReportBuffer, "", 0)
        Else
          AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), TableFlags, RowBuffer(3), TableFlags, RowBuffer(4), TableFlags, RowBuffer(5), TableFlags, ReportBuffer, "", 0)
        End If
      End If
    Next J

    ' The footer is added once, after every coefficient row.
    AutoReportModule.AddFooterText(StringTable.ReadString(1114054), 0, ReportBuffer, 0)

    AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

  End Sub


End Class
End Namespace
