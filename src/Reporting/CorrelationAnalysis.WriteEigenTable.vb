' Builds one eigen report table for a correlation analysis and hands it to the report sink. The
' value of DType picks the layout: 1 is the Pearson eigenvalue table, 2 the Pearson eigenvectors,
' 3 the Spearman eigenvalue table and 4 the Spearman eigenvectors. Titles, headers and cells are
' read from the CorrMatType record and written into a MatrixSource. Corner notes describe
' missing-value handling and partial variables, and the two eigenvalue tables also get a
' chi-square block. Resize must run before any header or cell is set, and FillPrintSettings runs
' last once every field is filled. Because OB is passed ByRef, resetting the summed log eigenvalue
' is seen by the caller.
Namespace Reporting

    Partial Friend NotInheritable Class CorrelationAnalysis

        ''' <summary>
        ''' The table is sized and filled from OB's counts and arrays. Eigenvalue arrays are indexed
        ''' 1 to NumXVars, and eigenvector arrays are indexed by variable and column.
        ''' </summary>
        Private Sub WriteEigenTable(ByVal DType As Integer, ByRef OB As RegressionUtilities.CorrMatType)
            Dim I, J, K, NCol As Integer
            Dim NRow, NCase As Integer
            Dim HO As MatrixPrintHelpers.MatrixSource
            Dim DVar() As Integer
            Dim ChiSq, DFB, PEigenValTest As Double

            ' There is a single case, and arrays are used from index 1, so DVar(0) is never read.
            ' The cell loop later takes the table kind from DVar(I) rather than from DType
            ' directly.
            NCase = 1
            ReDim DVar(NCase)
            DVar(1) = DType

            HO.SetBoldFlags(True, False)
            HO.TableCount = 1

            Select Case DType
                Case 1 ' Eigen Table for Pearson
                    NCol = 4
                    NRow = OB.NumXVars
                    ' Resize has to come before HeaderRow, ColumnHeaders and Cells are assigned,
                    ' since those are indexed by the row and column counts set here.
                    HO.Resize(NCase, NRow, NCol)

                    ' A nonzero count of partial variables switches the title to the
                    ' partial-correlation wording. The same test later adds a corner line listing
                    ' those variables.
                    If OB.NumParVars = 0 Then
                        HO.SectionTitle2 = "Pearson Correlation Matrix Eigenvalue Report"
                    Else
                        HO.SectionTitle2 = "Pearson Partial Correlation Matrix Eigenvalue Report"
                    End If

                    HO.HeadingText = "The Pearson eigenvalues, proportion of variance explained, cumulative proportion, and eigenvectors are given. "
                    HO.RowHeading = ""

                    ' VB names are case-insensitive, so this lowercase i is the same counter as I.
                    ' Each eigenvalue row is labeled with EVecLabel plus its position; for
                    ' example, three variables give the suffixes 1, 2 and 3.
                    For i = 1 To NRow
                        HO.HeaderRow(i) = OB.EVecLabel & i.ToString
                    Next i

                    HO.ColumnHeaders(1) = "Eigenvalue"
                    HO.ColumnHeaders(2) = "Prop"
                    HO.ColumnHeaders(3) = "CumProp"
                    HO.ColumnHeaders(4) = "Eigenvector"
                Case 2 ' Eigen Vector
                    ' The column count comes from CountCombinations of the variable count and
                    ' OB.NumEigens. The cell loop then reads EigenVectorP(J, K) for every K up to
                    ' this count, so the eigenvector array needs at least that many columns.
                    NCol = SpecialFunctions.CountCombinations(OB.NumXVars, OB.NumEigens)
                    NRow = OB.NumXVars
                    HO.Resize(NCase, NRow, NCol)

                    If OB.NumParVars = 0 Then
                        HO.SectionTitle2 = "Pearson Correlation Matrix Eigenvector Report"
                    Else
                        HO.SectionTitle2 = "Pearson Partial Correlation Matrix Eigenvector Report"
                    End If

                    HO.HeadingText = "The eigenvectors corresponding to each eigenvalue are given. The eigenvectors are scaled so that the sum of their squares is one."
                    HO.RowHeading = ""

                    ' In the eigenvector layout, rows are the variables named by Collab, while
                    ' columns are the eigenvector labels.
                    For I = 1 To NRow
                        HO.HeaderRow(I) = OB.Collab(I)
                    Next I

                    For I = 1 To NCol
                        HO.ColumnHeaders(I) = OB.EVecLabel & I.ToString
                    Next I
                Case 3 ' Eigen Table for Spearman
                    NCol = 4
                    NRow = OB.NumXVars
                    HO.Resize(NCase, NRow, NCol)

                    If OB.NumParVars = 0 Then
                        HO.SectionTitle2 = "Spearman Rank-Correlation Matrix Eigenvalue Report"
                    Else
                        HO.SectionTitle2 = "Spearman Rank-Partial Correlation Matrix Eigenvalue Report"
                    End If

                    HO.HeadingText = "The Spearman eigenvalues, proportion of variance explained, cumulative proportion, and eigenvectors are given. "
                    HO.RowHeading = ""

                    For i = 1 To NRow
                        HO.HeaderRow(i) = OB.EVecLabel & i.ToString
                    Next i

                    HO.ColumnHeaders(1) = "Eigenvalue"
                    HO.ColumnHeaders(2) = "Prop"
                    HO.ColumnHeaders(3) = "CumProp"
                    HO.ColumnHeaders(4) = "Eigenvector"
                Case 4
                    NCol = SpecialFunctions.CountCombinations(OB.NumXVars, OB.NumEigens)
                    NRow = OB.NumXVars
                    HO.Resize(NCase, NRow, NCol)

                    If OB.NumParVars = 0 Then
                        HO.SectionTitle2 = "Spearman Rank-Correlation Matrix Eigenvector Report"
                    Else
                        HO.SectionTitle2 = "Spearman Rank-Partial Correlation Matrix Eigenvector Report"
                    End If

                    HO.HeadingText = "The eigenvectors corresponding to each eigenvalue are given. The eigenvectors are scaled so that the sum of their squares is one."
                    HO.RowHeading = ""

                    For I = 1 To NRow
                        HO.HeaderRow(I) = OB.Collab(I)
                    Next I

                    For I = 1 To NCol
                        HO.ColumnHeaders(I) = OB.EVecLabel & I.ToString
                    Next I
            End Select
            '===========================================================
            HO.CornerTextCount = 1
            ' The array holds one note now. It may grow to two below, where ReDim Preserve keeps
            ' this first line.
            ReDim HO.CornerTexts(1)

            ' A MissValDeletion value of zero selects the note for listwise deletion. Any other
            ' value selects the row-by-row removal note.
            If OB.MissValDeletion = 0 Then
                HO.CornerTexts(1) = "    Limited to variables with all values present."
            Else
                HO.CornerTexts(1) = "    Rows were removed one at a time to maximize the number of variables used"
            End If
            '===========================================================
            ' Do we have partial correlations?
            If OB.NumParVars > 0 Then
                HO.CornerTextCount = 2
                ReDim Preserve HO.CornerTexts(HO.CornerTextCount)
                HO.CornerTexts(2) = "    Variables ignored due to missing or invalid values: "
                For J = 1 To OB.NumParVars
                    ' The partial-variable labels sit in Collab right after the NumXVars analysis
                    ' variables. For example, with 3 variables and 2 partial variables, this joins
                    ' Collab(4) and Collab(5) as "A, B", putting a comma only between names.
                    HO.CornerTexts(2) = HO.CornerTexts(2) & OB.Collab(J + OB.NumXVars)
                    If J < OB.NumParVars Then HO.CornerTexts(2) = HO.CornerTexts(2) & ", "
                Next J
            End If
            '===========================================================
            HO.HeaderStyle = OB.ValueLabels
            HO.Justify = OB.ColumnJustifyType
            HO.WidthMode = OB.ColumnWidthType
            HO.CustomWidthSpec = OB.CustomColumnWidthString
            HO.HeaderFlag = OB.SplitColumnHeadings
            HO.DoubleSpaced = False
            '===========================================================
            For I = 1 To NCase
                ' Each cell is filled by position: J walks the rows and K the columns. The inner
                ' Select uses K to choose eigenvalue, proportion, cumulative proportion or bar.
                With HO.CellGrids(I)
                    For J = 1 To NRow
                        For K = 1 To NCol
                            ' Format the values needed for the table.
                            Select Case DVar(I)
                                Case 1 ' Pearson table
                                    Select Case K
                                        Case 1 ' Eigenvalue for Pearson
                                            .Cells(J, K) = ListSamples.FormatNumberValue(OB.EigenValP(J), OB.DFmt.Eval)
                                        Case 2 ' Proportion for Pearson
                                            .Cells(J, K) = ListSamples.FormatNumberValue(OB.EigenvalPIndPct(J), OB.DFmt.Pct)
                                        Case 3 ' Cumulative Proportion for Pearson
                                            .Cells(J, K) = ListSamples.FormatNumberValue(OB.EigenvalPCumPct(J), OB.DFmt.Pct)
                                        Case 4
                                            ' A proportion equal to -1.7E+308 is handled as a
                                            ' marker, and its bar is drawn at zero rather than
                                            ' from the stored value. Any other proportion is drawn
                                            ' against a maximum of 100 with a width argument of
                                            ' 20.
                                            If OB.EigenvalPIndPct(J) = -1.7E+308 Then
                                                .Cells(J, K) = ListSamples.BuildScaleBar(0.0, 100.0, 20)
                                            Else
                                                .Cells(J, K) = ListSamples.BuildScaleBar(OB.EigenvalPIndPct(J), 100.0, 20)
                                            End If
                                    End Select
                                Case 2 ' Pearson Eigenvector
                                    ' Every cell comes from the eigenvector matrix and is
                                    ' formatted with the correlation format, not the eigenvalue
                                    ' format.
                                    .Cells(J, K) = ListSamples.FormatNumberValue(OB.EigenVectorP(J, K), OB.DFmt.Corr)
                                Case 3 ' Spearman table
                                    Select Case K
                                        Case 1 ' Eigenvalue for Spearman
                                            .Cells(J, K) = ListSamples.FormatNumberValue(OB.EigenValS(J), OB.DFmt.Eval)
                                        Case 2 ' Proportion for Spearman
                                            .Cells(J, K) = ListSamples.FormatNumberValue(OB.EigenvalSIndPct(J), OB.DFmt.Pct)
                                        Case 3 ' Cumulative Proportion for Spearman
                                            .Cells(J, K) = ListSamples.FormatNumberValue(OB.EigenvalSCumPct(J), OB.DFmt.Pct)
                                        Case 4
                                            ' The Spearman branch mirrors the Pearson one, using
                                            ' the Spearman arrays and the same -1.7E+308 marker
                                            ' check.
                                            If OB.EigenvalSIndPct(J) = -1.7E+308 Then
                                                .Cells(J, K) = ListSamples.BuildScaleBar(0.0, 100.0, 20)
                                            Else
                                                .Cells(J, K) = ListSamples.BuildScaleBar(OB.EigenvalSIndPct(J), 100.0, 20)
                                            End If
                                    End Select
                                Case 4 ' Spearman Eigenvector
                                    .Cells(J, K) = ListSamples.FormatNumberValue(OB.EigenVectorS(J, K), OB.DFmt.Corr)
                            End Select
                        Next K
                    Next J
                End With
            Next I
            '===========================================================
            Select Case DType
                Case 1 ' Test For Pearson Eigenvector
                    ' The chi-square test runs only for a positive determinant with more than one
                    ' observation. With a positive determinant but one observation or fewer,
                    ' ChiSq, DFB and PEigenValTest keep their starting value of zero.
                    If OB.DetEigenP > 0 Then
                        If OB.NumObsAll_P > 1 Then
                            ' The degrees of freedom are p(p-1)/2; for example, p = 3 gives 3.
                            ' Converting with CDbl first keeps the product in Double.
                            DFB = CDbl(OB.NumXVars) * (OB.NumXVars - 1) / 2
                            ' The statistic is -(n - 1 - (2p + 5)/6) times the summed log
                            ' eigenvalues. VB's "/" divides in floating point, so for p = 3 the
                            ' term is 11/6, about 1.8333. With n = 21 and a sum of -0.5, this
                            ' gives 18.1667 times 0.5, about 9.0833.
                            ChiSq = -(OB.NumObsAll_P - 1 - (2 * OB.NumXVars + 5) / 6) * OB.SumLogEigenP
                            ' The p-value is the upper tail, one minus the chi-square CDF at the
                            ' statistic with DFB degrees of freedom.
                            PEigenValTest = 1 - DistributionFunctions.ChiSquareCdf(ChiSq, DFB)
                        End If
                    Else
                        ' This writes back to the caller's record because OB is ByRef. The
                        ' statistic and p-value are set to the -1.7E+308 marker.
                        OB.SumLogEigenP = 0
                        ChiSq = -1.7E+308
                        PEigenValTest = -1.7E+308
                    End If

                    ' The two bottom blocks are emitted only for a positive determinant under
                    ' listwise deletion. Otherwise the computed values are not printed, and the
                    ' bottom item counts are left as they were.
                    If OB.DetEigenP > 0 And OB.MissValDeletion = 0 Then
                        HO.BottomInfo1Count = 4
                        ReDim HO.BottomInfo1Items(HO.BottomInfo1Count)
                        HO.BottomInfo1Items(1) = "    Tests for All the roots are Equal"
                        HO.BottomInfo1Items(2) = "    ------------------------------------"
                        ' The log determinant printed here is the summed log eigenvalues,
                        ' formatted to five decimals.
                        HO.BottomInfo1Items(3) = "    Log of the Determinant               =   " & Format(OB.SumLogEigenP, "0.00000")
                        HO.BottomInfo1Items(4) = "    ------------------------------------"
                        HO.BottomInfo2Count = 6
                        ReDim HO.BottomInfo2Items(HO.BottomInfo2Count)
                        HO.BottomInfo2Items(1) = "    Chi-Square Tests for All the roots are Equal"
                        HO.BottomInfo2Items(2) = "    ------------------------------------"
                        HO.BottomInfo2Items(3) = "    Chi Square Test Statistic            =   " & Format(ChiSq, "0.00000")
                        ' The degrees of freedom are shown with no decimals, and the statistic and
                        ' p-value with five.
                        HO.BottomInfo2Items(4) = "    Degrees of Freedom                =   " & Format(DFB, "0")
                        HO.BottomInfo2Items(5) = "    P-Value                 =   " & Format(PEigenValTest, "0.00000")
                        HO.BottomInfo2Items(6) = "    ------------------------------------"
                    End If
                Case 3 ' Test For Spearman Eigenvector
                    ' The Spearman test mirrors the Pearson one, using the Spearman determinant,
                    ' observation count and summed log eigenvalues.
                    If OB.DetEigenS > 0 Then
                        If OB.NumObsAll_S > 1 Then
                            DFB = CDbl(OB.NumXVars) * (OB.NumXVars - 1) / 2
                            ChiSq = -(OB.NumObsAll_S - 1 - (2 * OB.NumXVars + 5) / 6) * OB.SumLogEigenS
                            PEigenValTest = 1 - DistributionFunctions.ChiSquareCdf(ChiSq, DFB)
                        End If
                    Else
                        ' This also writes back to the caller's record through ByRef, and the
                        ' statistic and p-value get the same marker.
                        OB.SumLogEigenS = 0
                        ChiSq = -1.7E+308
                        PEigenValTest = -1.7E+308
                    End If

                    If OB.DetEigenS > 0 And OB.MissValDeletion = 0 Then
                        HO.BottomInfo1Count = 4
                        ReDim HO.BottomInfo1Items(HO.BottomInfo1Count)
                        HO.BottomInfo1Items(1) = "    Tests for All the roots are Equal"
                        HO.BottomInfo1Items(2) = "    ------------------------------------"
                        HO.BottomInfo1Items(3) = "    Log of the Determinant               =   " & Format(OB.SumLogEigenS, "0.00000")
                        HO.BottomInfo1Items(4) = "    ------------------------------------"
                        HO.BottomInfo2Count = 6
                        ReDim HO.BottomInfo2Items(HO.BottomInfo2Count)
                        HO.BottomInfo2Items(1) = "    Chi-Square Tests for All the roots are Equal"
                        HO.BottomInfo2Items(2) = "    ------------------------------------"
                        HO.BottomInfo2Items(3) = "    Chi Square Test Statistic            =   " & Format(ChiSq, "0.00000")
                        HO.BottomInfo2Items(4) = "    Degrees of Freedom                =   " & Format(DFB, "0")
                        HO.BottomInfo2Items(5) = "    P-Value                 =   " & Format(PEigenValTest, "0.00000")
                        HO.BottomInfo2Items(6) = "    ------------------------------------"
                    End If
            End Select

            ' This runs last, so the print settings see the finished titles, cells, corner notes
            ' and bottom blocks.
            MatrixPrintHelpers.FillPrintSettings(HO, _reportSink)
        End Sub

    End Class

End Namespace
