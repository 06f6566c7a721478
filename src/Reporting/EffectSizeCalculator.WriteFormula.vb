Namespace Reporting
    Partial Module EffectSizeCalculator

        ''' <summary>
        ''' Writes one report section of the area-under-the-curve procedures (CorrelationAnalysis2,
        ''' CorrelationMatrixBuilder2 and CorrelationMatrixBuilder3), in the plainest form: the layout
        ''' of each section is not in the first commit, so each writes the values it is handed as one
        ''' table through AutoReportModule.WriteTable3 (its AutoReportType form, with the row and column
        ''' counts set), with the procedure's label as its subheading.
        ''' Section 10 or 11 (always written) gives, for every group and response, the two class
        ''' counts, the area in Totals and its standard error from the diagonal of ScatterMatrix.
        ''' Sections 3 to 7 and 17 to 21 (written when ShowT22 is above 1) give the pairwise
        ''' comparisons in comparisons(,,,). Sections 100 to 115 (one per report option) give the
        ''' estimate of each group and response with its standard error, limits, z value and
        ''' two-sided p-value, as ComputeEffectEstimates or ComputePairwiseComparisons left them.
        ''' Values equal to -1.7E+308 are left blank.
        ''' CorrelationAnalysis2 and CorrelationMatrixBuilder2 called it as WriteSection and WriteReport,
        ''' names other modules already use; they call it by CorrelationMatrixBuilder3's name.
        ''' </summary>
        Public Sub WriteFormula(ByVal section As Integer, ByRef options As TslsDefinitions.AnalysisOptions, ByRef summaries() As TslsDefinitions.GroupSummary, ByRef comparisons(,,,) As TslsDefinitions.ComparisonResult, ByRef label As String, ByRef header As Reporting2.HeType, ByRef rulers() As Reporting2.RulerType)
            Dim rows As New List(Of Object())
            Dim numGroups As Integer = 0
            Dim numResponses As Integer = options.ShowCov
            If summaries IsNot Nothing Then numGroups = summaries.GetUpperBound(0)

            Select Case section
                Case 10, 11
                    For g As Integer = 1 To numGroups
                        With summaries(g)
                            If .Groups Is Nothing Then Continue For
                            For k As Integer = 1 To Math.Min(numResponses, .Groups.GetUpperBound(0))
                                Dim se As Double = -1.7E+308
                                If .ScatterMatrix IsNot Nothing AndAlso .ScatterMatrix(k, k) >= 0.0 Then se = Math.Sqrt(.ScatterMatrix(k, k))
                                rows.Add(New Object() {.Groups(k).LabelX, FormatCount(.PairCorrelations(k, k).N), FormatCount(.PairCovariances(k, k).N), FormatEntry(.Totals(k), options.CorrFormat), FormatEntry(se, options.CorrFormat)})
                            Next k
                        End With
                    Next g
                Case 3 To 7, 17 To 21
                    If comparisons Is Nothing Then Exit Select
                    For g1 As Integer = 1 To comparisons.GetUpperBound(0)
                        For g2 As Integer = 1 To comparisons.GetUpperBound(1)
                            For k1 As Integer = 1 To comparisons.GetUpperBound(2)
                                For k2 As Integer = 1 To comparisons.GetUpperBound(3)
                                    If g1 = g2 And k1 = k2 Then Continue For
                                    With comparisons(g1, g2, k1, k2)
                                        If .SdLower = 0.0 And .Power = 0.0 Then Continue For
                                        rows.Add(New Object() {ComparisonName(summaries, g1, g2, k1, k2), FormatEntry(.LowerLimit, options.CorrFormat), FormatEntry(.UpperLimit, options.CorrFormat), FormatEntry(.Power, options.CorrFormat), FormatEntry(.SdLower, options.CorrFormat), FormatEntry(.LimitKind.Lower, options.CorrFormat), FormatEntry(.LimitKind.Upper, options.CorrFormat), FormatEntry(.GrandTotal, options.T2Format), FormatEntry(.Rho, options.ProbFormat)})
                                    End With
                                Next k2
                            Next k1
                        Next g2
                    Next g1
                Case 100 To 115
                    For g As Integer = 1 To numGroups
                        With summaries(g)
                            If .Groups Is Nothing Then Continue For
                            For k As Integer = 1 To Math.Min(numResponses, .Groups.GetUpperBound(0))
                                With .Groups(k).ResidualStatsValue
                                    If .N1 + .N2 > 0.0 Then
                                        ' Left by ComputePairwiseComparisons.
                                        rows.Add(New Object() {summaries(g).Groups(k).LabelX, FormatCount(.N1), FormatCount(.N2), FormatEntry(.Estimate, options.CorrFormat), FormatEntry(.SE, options.CorrFormat), FormatEntry(.Limits.Lower, options.CorrFormat), FormatEntry(.Limits.Upper, options.CorrFormat), FormatEntry(.Z, options.T2Format), FormatEntry(.PTwoSided, options.ProbFormat)})
                                    Else
                                        ' Left by ComputeEffectEstimates, which keeps the counts in
                                        ' CovarianceMatrix and CorrelationMatrix.
                                        rows.Add(New Object() {summaries(g).Groups(k).LabelX, FormatCount(.CovarianceMatrix), FormatCount(.CorrelationMatrix), FormatEntry(.Totals, options.CorrFormat), FormatEntry(.StandardError, options.CorrFormat), FormatEntry(.LimitKind.Lower, options.CorrFormat), FormatEntry(.LimitKind.Upper, options.CorrFormat), FormatEntry(.GrandTotal, options.T2Format), FormatEntry(.TwoSidedPValue, options.ProbFormat)})
                                    End If
                                End With
                            Next k
                        End With
                    Next g
            End Select

            If rows.Count = 0 Then Exit Sub
            Dim numCols As Integer = 0
            For Each row As Object() In rows
                numCols = Math.Max(numCols, row.Length)
            Next
            Dim cells(rows.Count, numCols) As Object
            For r As Integer = 1 To rows.Count
                For c As Integer = 1 To rows(r - 1).Length
                    cells(r, c) = rows(r - 1)(c - 1)
                Next c
            Next r
            Dim data As New AutoReportModule.AutoReportType
            data.TableData = cells
            data.NumRows = rows.Count
            data.NumColumns = numCols
            data.DefaultColumnJustification = MatrixPrintHelpers.Defaults.Center
            data.DefaultAutoDecimalFormat = AutoReportModule.AutoDecimalFormatSpec.None2
            data.Precision = ZENDEZO.Enums._Precision.[Double]
            data.TableColumnSpacingMultFactor = 1.0F
            If Len(label) > 0 Then
                data.Subheadings1 = New Object() {Nothing, label}
                data.NumSubheadings1 = 1
                data.Subheading1ColumnSpacingMultFactor = 0.25F
            End If
            AutoReportModule.WriteTable3(data, header)
        End Sub

        ''' <summary>A value in the section's format; -1.7E+308 (not computable) stays blank.</summary>
        Private Function FormatEntry(ByVal value As Double, ByVal formatText As String) As String
            If value = -1.7E+308 Then Return ""
            Return ListSamples.FormatNumberValue(value, formatText)
        End Function

        ''' <summary>A weight total as a whole count.</summary>
        Private Function FormatCount(ByVal value As Double) As String
            Return CStr(Math.Round(value))
        End Function

        ''' <summary>
        ''' The two items of a comparison: the two groups' labels of the same response when the
        ''' groups differ, otherwise the two responses' labels in the one group.
        ''' </summary>
        Private Function ComparisonName(ByRef summaries() As TslsDefinitions.GroupSummary, ByVal g1 As Integer, ByVal g2 As Integer, ByVal k1 As Integer, ByVal k2 As Integer) As String
            Dim separator As String = StringTable.ReadString(37484)
            If summaries Is Nothing OrElse g1 > summaries.GetUpperBound(0) OrElse g2 > summaries.GetUpperBound(0) Then Return ""
            If summaries(g1).Groups Is Nothing OrElse summaries(g2).Groups Is Nothing Then Return ""
            Return summaries(g1).Groups(k1).LabelX & separator & summaries(g2).Groups(k2).LabelX
        End Function

    End Module
End Namespace
