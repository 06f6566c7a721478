' Builds two report sections for a regression run: a summary block of fit statistics and row
' counts, and a table of normality tests on the residuals. WriteDiagnostics fills a label/value
' grid and writes it row by row through AutoReportModule into _header. RunNormalityTests reads
' each test statistic and probability through ClassifyProbability, which writes its results into
' shared fields. AppendValues then reads those fields, so each classify call must come right
' before its append. Both sections end with a keep-together layout call so each block stays whole
' on the page.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport

   ''' <summary>
   ''' Holds the formatted statistic from the most recent ClassifyProbability call; it is
   ''' overwritten for every test row.
   ''' </summary>
   Private _cacheEntry As Object
   ''' <summary>
   ''' Holds the formatted probability from the most recent ClassifyProbability call, shared in the
   ''' same way as _cacheEntry.
   ''' </summary>
   Private _lockHandle As Object

   ''' <summary>
   ''' Fills two blocks side by side: labels and values in columns 1–2, and row counts in columns
   ''' 3–4. Each block keeps its own row counter.
   ''' </summary>
   Private Sub WriteDiagnostics()
      Dim Rprt(,) As String
      Dim K As Integer
      Dim I As Integer
      Dim NumRows As Integer

      With _panel
         StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(680020))

         AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, _header)
         AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(294819), 0, _header)

         ' Rows run from index 1 (K is incremented before each use), so row 0 and column 0 stay
         ' empty; 11 rows leave room for the longest block.
         ReDim Rprt(11, 4)
         K = 0 : NumRows = 0

         K = K + 1 : Rprt(K, 1) = "Response Variable "
         Rprt(K, 2) = _results.Mdl.VLab(_results.YPos)

         K = K + 1 : Rprt(K, 1) = "Number of X Variables "
         Rprt(K, 2) = _results.NAX

         ' _freqLabel is reused below for the warning status, so the frequency label must be
         ' stored in the grid before that reassignment.
         If _results.NumFVars > 0 Then
            _freqLabel = _results.Mdl.VLab(_results.FreqPos)
         Else
            _freqLabel = "(None)"
         End If

         K = K + 1 : Rprt(K, 1) = "Frequency Variable "
         Rprt(K, 2) = _freqLabel

         K = K + 1 : Rprt(K, 1) = "R-Square "
         Rprt(K, 2) = ListSamples.FormatNumberValue(_results.RSquare, _results.Fmt(2))

         K = K + 1 : Rprt(K, 1) = "R-Bar-Square "
         Rprt(K, 2) = ListSamples.FormatNumberValue(_results.RBar, _results.Fmt(2))

         K = K + 1 : Rprt(K, 1) = "Coefficient of Variation "
         Rprt(K, 2) = ListSamples.FormatNumberValue(_results.CV, _results.Fmt(2))

         K = K + 1 : Rprt(K, 1) = "Mean Square Error (MSE) "
         Rprt(K, 2) = ListSamples.FormatNumberValue(_results.MSE, _results.Fmt(6))

         K = K + 1 : Rprt(K, 1) = "Root Mean Square Error "
         Rprt(K, 2) = ListSamples.FormatNumberValue(_results.RootMSE, _results.Fmt(6))

         K = K + 1 : Rprt(K, 1) = "Average Absolute Pct. Error "
         Rprt(K, 2) = ListSamples.FormatNumberValue(_results.AAPError, _results.Fmt(12))

         ' The order of checks sets precedence: an input error outranks a warning. With both set,
         ' the result is "Input Error"; with only a warning, "Yes".
         _freqLabel = "None"
         If Len(_results.Warning) > 0 Then _freqLabel = "Yes"
         If Len(_results.FormError) > 0 Then _freqLabel = "Input Error"

         K = K + 1
         Rprt(K, 1) = "Warning(s) "
         Rprt(K, 2) = _freqLabel

         ' The left block always has 9 rows, and the output loop runs to this count. Right-block
         ' rows past its own count stay empty cells.
         NumRows = K

         'Right Block
         K = 0

         K = K + 1 : Rprt(K, 3) = "Rows Processed "
         Rprt(K, 4) = _results.NumRows.Total

         K = K + 1 : Rprt(K, 3) = "Rows Used in Estimation "
         Rprt(K, 4) = _results.NumRows.Used

         ' The filtered-row count is shown only when the active form has filtering enabled or
         ' grouping set up.
         If AppHost.Forms.GetActiveForm().FilterState.Enabled Or AppHost.Forms.GetActiveForm().GroupSettings.SetupComplete Then
            K = K + 1 : Rprt(K, 3) = "Rows Filtered Out "
            Rprt(K, 4) = _results.NumRows.Filtered
         End If

         K = K + 1 : Rprt(K, 3) = "Rows with X Missing "
         Rprt(K, 4) = _results.NumRows.XMissing

         K = K + 1 : Rprt(K, 3) = "Rows with Y Missing "
         Rprt(K, 4) = _results.NumRows.YMissing

         ' The missing-frequency and weight-sum rows appear only when a frequency variable is in
         ' use, which matches the "(None)" label case above.
         If _results.NumFVars > 0 Then
            K = K + 1 : Rprt(K, 3) = "Rows with Freq. Missing "
            Rprt(K, 4) = _results.NumRows.FMissing

            K = K + 1 : Rprt(K, 3) = "Sum of Frequencies "
            Rprt(K, 4) = ListSamples.FormatNumberValue(_results.SumWeights, _results.Fmt(12))
         End If

         ' Writes each row's four cells together, so every output line pairs a left entry with the
         ' right entry at the same index.
         For I = 1 To NumRows
            AutoReportModule.WriteValues(Rprt(I, 1), Rprt(I, 2), Rprt(I, 3), Rprt(I, 4), _header, "", 0)
         Next I

         AutoReportModule.ScaleColumnSpacing(2, 2, _header)
         AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
      End With

   End Sub

   ''' <summary>
   ''' Formats a statistic and its probability for display and sets ReturnCode. Callers use that
   ''' code as a Choose index, so it must stay within 1–3.
   ''' </summary>
   Private Sub ClassifyProbability(ByRef P1 As Object, ByRef TAlpha As Object, ByRef P1Disp As Object, ByRef PrDisp As Object, ByRef PrVal As Double, ByRef ReturnCode As Integer, ByVal Fmt1 As String, ByVal Fmt2 As String)
      P1Disp = DBNull.Value
      PrDisp = DBNull.Value

      ' Values whose VarType is Empty (0) or Null (1), such as DBNull.Value, keep the DBNull set
      ' above instead of a formatted string.
      If VarType(P1) > 1 Then P1Disp = ListSamples.FormatNumberValue(P1, Fmt1)
      If VarType(TAlpha) > 1 Then
         PrDisp = ListSamples.FormatNumberValue(TAlpha, Fmt2)
         ' -1.7E+308 is handled like a missing probability and gives code 1. Otherwise, with PrVal
         ' 0.05, a probability of 0.012 gives 2 and 0.3 gives 3.
         If TAlpha = -1.7E+308 Then
            ReturnCode = 1

         ElseIf TAlpha < PrVal Then
            ReturnCode = 2

         Else
            ReturnCode = 3

         End If
      Else
         ReturnCode = 1 'N/A

      End If

   End Sub

   ''' <summary>
   ''' Writes the header rows, then one row per test: Shapiro-Wilk, Anderson-Darling, skewness,
   ''' kurtosis and omnibus, using the shared output fields for each.
   ''' </summary>
   Private Sub RunNormalityTests()
      With _panel
         StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(931242))

         AutoReportModule.SetReportTitleOnly(StringTable.ReadString(656239), 0, _header)
         AutoReportModule.Invoke("", 0, StringTable.ReadString(1267413), 0, "", 0, "", 0, _header)
         AutoReportModule.Invoke("", 0, StringTable.ReadString(830729), 0, "", 0, StringTable.ReadString(822485), 0, _header)
         AutoReportModule.Invoke(StringTable.ReadString(917969), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & _results.AlphaAssumptionsStr & StringTable.ReadString(244240), 0, _header)

         ' Passes the assumptions alpha as the cut-off, so every test is judged against the same
         ' level shown in the header.
         ClassifyProbability(_results.SWilk, _results.SWilkProb, _cacheEntry, _lockHandle, _results.AlphaAssumptions, _retryCount, _results.Fmt(12), _results.Fmt(8))
         ' Choose maps the code to the decision text: code 1 gives an empty string, code 2 the
         ' first string and code 3 the second.
         AutoReportModule.AppendValues(StringTable.ReadString(918330), 0, _cacheEntry, _sampleCount, _lockHandle, _sampleCount, Choose(_retryCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _header, "", 0)

         ClassifyProbability(_results.AD, _results.ADProb, _cacheEntry, _lockHandle, _results.AlphaAssumptions, _retryCount, _results.Fmt(12), _results.Fmt(8))
         AutoReportModule.AppendValues(StringTable.ReadString(842562), 0, _cacheEntry, _sampleCount, _lockHandle, _sampleCount, Choose(_retryCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _header, "", 0)

         ClassifyProbability(_results.Ntd.SkewnessB1Z, _results.Ntd.Sb1Prob, _cacheEntry, _lockHandle, _results.AlphaAssumptions, _retryCount, _results.Fmt(12), _results.Fmt(8))
         AutoReportModule.AppendValues(StringTable.ReadString(918355), 0, _cacheEntry, _sampleCount, _lockHandle, _sampleCount, Choose(_retryCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _header, "", 0)

         ClassifyProbability(_results.Ntd.KurtosisB2Z, _results.Ntd.B2prob, _cacheEntry, _lockHandle, _results.AlphaAssumptions, _retryCount, _results.Fmt(12), _results.Fmt(8))
         AutoReportModule.AppendValues(StringTable.ReadString(918394), 0, _cacheEntry, _sampleCount, _lockHandle, _sampleCount, Choose(_retryCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _header, "", 0)

         ClassifyProbability(_results.Ntd.OmniK, _results.Ntd.OmniProb, _cacheEntry, _lockHandle, _results.AlphaAssumptions, _retryCount, _results.Fmt(12), _results.Fmt(8))
         AutoReportModule.AppendValues(StringTable.ReadString(1161138), 0, _cacheEntry, _sampleCount, _lockHandle, _sampleCount, Choose(_retryCount, "", StringTable.ReadString(202321), StringTable.ReadString(202328)), 0, _header, "", 0)

         ' Left-justifies column 4, where the decision text goes, while the layout call below
         ' centers the block.
         AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _header)
         AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
      End With

   End Sub

End Class
End Namespace
