' Builds one printable correlation-style table from a computed correlation result and hands it to
' the report sink. WriteCorrelationMatrix picks a title from the requested matrix kind and from
' whether control variables exist. It then fills corner notes about missing-value handling and
' controls, and copies the column formatting options. Next it fills a square NumXVars-by-NumXVars
' grid whose cells come from CorrP, CorrS or NumObs. Everything is set on a local
' MatrixPrintHelpers.MatrixSource, and FillPrintSettings is called only after that source is
' complete.
Namespace Reporting
Partial Friend NotInheritable Class CorrelationAnalysis

	''' <summary>
	''' matrixKind selects the content: 1 is CorrP, 2 is CorrS, 3 is CorrP minus CorrS, 4 and 5 are
	''' their absolute values, 6 and 7 are their squares, and 8 is observation counts; any other
	''' value chooses no title and writes no cell.
	''' </summary>
	Private Sub WriteCorrelationMatrix(ByVal matrixKind As Integer, ByRef corrMat As RegressionUtilities.CorrMatType)

        Dim idx%, tableKinds%(), numTables%
        Dim source As MatrixPrintHelpers.MatrixSource, row%, col%
        Dim corrCol%, corrRow%

        numTables = 1
        ' Only one table is printed, and the arrays here are used 1-based, so index 0 of
        ' tableKinds is never read.
        ReDim tableKinds(numTables)


        tableKinds(1) = matrixKind
        source.SetBoldFlags(True, False)

        Select Case matrixKind
            Case 1
                ' Any control variables switch each title to its partial form; kind 8 has one
                ' title either way.
                If corrMat.NumParVars = 0 Then
                    source.SectionTitle2 = "Correlation Matrix"
                Else
                    source.SectionTitle2 = "Partial Correlation Matrix"
                End If
            Case 2
                If corrMat.NumParVars = 0 Then
                    source.SectionTitle2 = "Correlation Matrix (S)"
                Else
                    source.SectionTitle2 = "Partial Correlation Matrix (S)"
                End If
            Case 3
                If corrMat.NumParVars = 0 Then
                    source.SectionTitle2 = "Correlation Matrix (P - S)"
                Else
                    source.SectionTitle2 = "Partial Correlation Matrix (P - S)"
                End If
            Case 4
                If corrMat.NumParVars = 0 Then
                    source.SectionTitle2 = "Absolute Value Correlation Matrix"
                Else
                    source.SectionTitle2 = "Absolute Value Partial Correlation Matrix"
                End If
            Case 5
                If corrMat.NumParVars = 0 Then
                    source.SectionTitle2 = "Absolute Value Correlation Matrix (S)"
                Else
                    source.SectionTitle2 = "Absolute Value Partial Correlation Matrix (S)"
                End If
            Case 6
                If corrMat.NumParVars = 0 Then
                    source.SectionTitle2 = "Squared Correlation Matrix"
                Else
                    source.SectionTitle2 = "Partial Squared Correlation Matrix"
                End If
            Case 7
                If corrMat.NumParVars = 0 Then
                    source.SectionTitle2 = "Squared Correlation Matrix (S)"
                Else
                    source.SectionTitle2 = "Partial Squared Correlation Matrix (S)"
                End If
            Case 8
                source.SectionTitle2 = "Number of Observations"
        End Select

        source.CornerTextCount = 1
        ReDim source.CornerTexts(1)
        ' A MissValDeletion of 0 is reported as pair-wise deletion, and any nonzero value as
        ' listwise.
        If corrMat.MissValDeletion = 0 Then
            source.CornerTexts(1) = "Pair-wise Deletion"
        Else
            source.CornerTexts(1) = "Listwise Deletion"
        End If
        If corrMat.NumParVars > 0 Then
            source.CornerTextCount = 2
            ' Preserve keeps the deletion note in slot 1 while slot 2 is added.
            ReDim Preserve source.CornerTexts(2)
            source.CornerTexts(2) = "Control variables: "
            For idx = 1 To corrMat.NumParVars
                ' Control variable labels sit in Collab right after the NumXVars analysis labels;
                ' with NumXVars 3 and NumParVars 2 this reads Collab(4) and Collab(5), giving
                ' "Control variables: A, B" with no trailing comma.
                source.CornerTexts(2) = source.CornerTexts(2) & corrMat.Collab(idx + corrMat.NumXVars)
                If idx < corrMat.NumParVars Then
                    source.CornerTexts(2) += ", "
                End If
            Next idx
        End If

        source.HeaderStyle = corrMat.ValueLabels
        source.Justify = corrMat.ColumnJustifyType
        source.WidthMode = corrMat.ColumnWidthType
        source.CustomWidthSpec = corrMat.CustomColumnWidthString
        source.HeaderFlag = corrMat.SplitColumnHeadings

        source.DoubleSpaced = False
        source.HeadingText = "Correlation"
        source.RowHeading = ""
        source.TableCount = numTables
        ' Resize has to come before the loop, because HeaderRow, ColumnHeaders and the cell grid
        ' are written by index up to NumXVars.
        source.Resize(numTables, corrMat.NumXVars, corrMat.NumXVars)

        For idx = 1 To numTables
            With source.CellGrids(idx)
                For row = 1 To corrMat.NumXVars
                    ' The same labels Collab(1..NumXVars) head both rows and columns, so the grid
                    ' is square.
                    source.HeaderRow(row) = corrMat.Collab(row)
                    source.ColumnHeaders(row) = source.HeaderRow(row)
                    For col = 1 To corrMat.NumXVars
                        ' Each display position is converted to corrRow and corrCol before CorrP
                        ' or CorrS is read; kind 8 skips this and indexes NumObs by row and col
                        ' directly.
                        MatrixPrintHelpers.MapTriangularIndex(row, col, corrRow, corrCol)
                        Select Case tableKinds(idx)
                            Case 1
                                .Cells(row, col) = ListSamples.FormatNumberValue(corrMat.CorrP(corrRow, corrCol), corrMat.DFmt.Corr)
                            Case 2
                                .Cells(row, col) = ListSamples.FormatNumberValue(corrMat.CorrS(corrRow, corrCol), corrMat.DFmt.Corr)
                            Case 3
                                'We want to initialize our value to NA and pass only if a valid value is passed.
                                Dim slevel#, plevel#, diff#

                                ' The difference is computed only when both inputs differ from
                                ' -1.7e308; otherwise that marker goes to the formatter unchanged.
                                ' With CorrP 0.60 and CorrS 0.45 the cell shows 0.15 in the Corr
                                ' format.
                                slevel = -1.7e308
                                plevel = corrMat.CorrP(corrRow, corrCol)
                                diff = corrMat.CorrS(corrRow, corrCol)
                                If (plevel <> -1.7e308) And (diff <> -1.7e308) Then
                                    slevel = plevel - diff
                                End If
                                .Cells(row, col) = ListSamples.FormatNumberValue(slevel, corrMat.DFmt.Corr)

                            Case 4
                                'We want to initialize our value to NA and pass only if a valid value is passed.
                                Dim abp#
                                abp = -1.7e308
                                ' Same marker rule as kind 3: only a value other than -1.7e308 is
                                ' turned into its magnitude, so -0.42 prints as 0.42.
                                If corrMat.CorrP(corrRow, corrCol) <> -1.7e308 Then
                                    abp = Math.Abs(corrMat.CorrP(corrRow, corrCol))
                                End If
                                .Cells(row, col) = ListSamples.FormatNumberValue(abp, corrMat.DFmt.Corr)

                            Case 5
                                'We want to initialize our value to NA and pass only if a valid value is passed.
                                Dim ab#
                                ab = -1.7e308
                                If corrMat.CorrS(corrRow, corrCol) <> -1.7e308 Then
                                    ab = Math.Abs(corrMat.CorrS(corrRow, corrCol))
                                End If
                                .Cells(row, col) = ListSamples.FormatNumberValue(ab, corrMat.DFmt.Corr)

                            Case 6
                                'We want to initialize our value to NA and pass only if a valid value is passed.
                                Dim rsqp#
                                rsqp = -1.7e308
                                If corrMat.CorrP(corrRow, corrCol) <> -1.7e308 Then
                                    ' The marker is passed through untouched; any other value is
                                    ' squared, so a CorrP of -0.5 prints as 0.25.
                                    rsqp = Math.Pow(Math.Abs(corrMat.CorrP(corrRow, corrCol)), 2)
                                End If
                                .Cells(row, col) = ListSamples.FormatNumberValue(rsqp, corrMat.DFmt.Corr)

                            Case 7
                                'We want to initialize our value to NA and pass only if a valid value is passed.
                                Dim rsqs#
                                rsqs = -1.7e308
                                If corrMat.CorrS(corrRow, corrCol) <> -1.7e308 Then
                                    rsqs = Math.Pow(Math.Abs(corrMat.CorrS(corrRow, corrCol)), 2)
                                End If
                                .Cells(row, col) = ListSamples.FormatNumberValue(rsqs, corrMat.DFmt.Corr)

                            Case 8
                                ' Counts are printed with plain ToString rather than the Corr
                                ' number format.
                                .Cells(row, col) = corrMat.NumObs(row, col).ToString()

                        End Select
                    Next col
                Next row
            End With
        Next idx

        ' Cronbach's alphas are added only under the kind 1 table and only when CronbachsFlag is
        ' nonzero; items 1, 2 and 5 are blank lines that space them from the grid.
        If matrixKind = 1 Then
            If corrMat.CronbachsFlag <> 0 Then
                source.BottomInfo1Count = 5
                ReDim source.BottomInfo1Items(source.BottomInfo1Count)
                source.BottomInfo1Items(1) = ""
                source.BottomInfo1Items(2) = ""
                source.BottomInfo1Items(3) = "Cronbach's Alpha: " & ListSamples.FormatNumberValue(corrMat.CronbachsAlpha, corrMat.DFmt.Cronbach)
                source.BottomInfo1Items(4) = "Standardized Item Alpha: " & ListSamples.FormatNumberValue(corrMat.StdCronbachsAlpha, corrMat.DFmt.Cronbach)
                source.BottomInfo1Items(5) = ""
            End If
        End If
        ' Print settings are filled last, so every title, corner note, grid cell and footer set
        ' above is included.
        MatrixPrintHelpers.FillPrintSettings(source, _reportSink)

	End Sub

End Class
End Namespace
