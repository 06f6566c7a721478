' Builds a kappa agreement table for one sheet. ExportMatrix reads the sheet's Cells grid into a
' count matrix with row and column labels. It then runs ComputeKappa on that matrix three times,
' unweighted, linearly weighted and quadratically weighted, and keeps the results in
' PrimaryBoundary, SecondaryBoundary and TertiaryBoundary. WriteReportHeader writes the title and,
' when IsEnabled is set, a three-row table giving each kappa with its null standard error, z score
' and one- and two-sided p-values, or otherwise a single message row. ExportMatrix must run first,
' because IsEnabled and the three result objects are the state the two methods share.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting

    Partial Friend NotInheritable Class ReportBuilder3

        Private Sub WriteReportHeader()
            AutoReportModule.SetTreeReportTitleAddText(StringTable.ReadString(1410390), _sheetName, 0, HeKind)
            ' The subtitle, which embeds the sheet name between two table strings, is written only
            ' when LegendFontSize is nonzero.
            If GlobalSettings.LegendFontSize <> 0 Then
                AutoReportModule.SetReportSubTitleIndexed(StringTable.ReadString(37525) & _sheetName & StringTable.ReadString(37224), 0, HeKind)
            End If
            If IsEnabled Then
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1410435), 0, HeKind, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1410462), 0, HeKind, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1410513), 0, HeKind, 3)
                AutoReportModule.ApplyRulerJustifications(_rulers(15), HeKind)
                AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(837857), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(909790), 0, StringTable.ReadString(1114844), 0, HeKind)
                AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(830390), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(1410564), 0, StringTable.ReadString(1410564), 0, HeKind)
                AutoReportModule.Invoke(StringTable.ReadString(301959), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1410583), 0, StringTable.ReadString(341204), 0, StringTable.ReadString(1410604), 0, StringTable.ReadString(1410604), 0, HeKind)

                ' Slots 1 to 6 hold the row label and the five statistics, and slot 0 is never
                ' used. The same buffer is refilled for each of the three rows, so each
                ' AppendValues call must come before the next fill.
                ReDim _rowValues(6)
                _rowValues(1) = StringTable.ReadString(1409893)
                ' Kappa and its null standard error share the Footnote format, the z score uses
                ' Subtitle and both p-values use Summary.
                _rowValues(2) = ListSamples.FormatNumberValue(PrimaryBoundary.Kappa, Footnote)
                _rowValues(3) = ListSamples.FormatNumberValue(PrimaryBoundary.NullStandardError, Footnote)
                _rowValues(4) = ListSamples.FormatNumberValue(PrimaryBoundary.ZScore, Subtitle)
                _rowValues(5) = ListSamples.FormatNumberValue(PrimaryBoundary.OneSidedPValue, Summary)
                _rowValues(6) = ListSamples.FormatNumberValue(PrimaryBoundary.TwoSidedPValue, Summary)
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), DecimalPlaces, _rowValues(3), DecimalPlaces, _rowValues(4), DecimalPlaces, _rowValues(5), DecimalPlaces, _rowValues(6), DecimalPlaces, HeKind, "", 0)

                _rowValues(1) = StringTable.ReadString(1409904)
                _rowValues(2) = ListSamples.FormatNumberValue(SecondaryBoundary.Kappa, Footnote)
                _rowValues(3) = ListSamples.FormatNumberValue(SecondaryBoundary.NullStandardError, Footnote)
                _rowValues(4) = ListSamples.FormatNumberValue(SecondaryBoundary.ZScore, Subtitle)
                _rowValues(5) = ListSamples.FormatNumberValue(SecondaryBoundary.OneSidedPValue, Summary)
                _rowValues(6) = ListSamples.FormatNumberValue(SecondaryBoundary.TwoSidedPValue, Summary)
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), DecimalPlaces, _rowValues(3), DecimalPlaces, _rowValues(4), DecimalPlaces, _rowValues(5), DecimalPlaces, _rowValues(6), DecimalPlaces, HeKind, "", 0)

                _rowValues(1) = StringTable.ReadString(1409951)
                _rowValues(2) = ListSamples.FormatNumberValue(TertiaryBoundary.Kappa, Footnote)
                _rowValues(3) = ListSamples.FormatNumberValue(TertiaryBoundary.NullStandardError, Footnote)
                _rowValues(4) = ListSamples.FormatNumberValue(TertiaryBoundary.ZScore, Subtitle)
                _rowValues(5) = ListSamples.FormatNumberValue(TertiaryBoundary.OneSidedPValue, Summary)
                _rowValues(6) = ListSamples.FormatNumberValue(TertiaryBoundary.TwoSidedPValue, Summary)
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), DecimalPlaces, _rowValues(3), DecimalPlaces, _rowValues(4), DecimalPlaces, _rowValues(5), DecimalPlaces, _rowValues(6), DecimalPlaces, HeKind, "", 0)
            Else
                ' When IsEnabled is False, this single row takes the place of the whole statistics
                ' table.
                AutoReportModule.WriteRow3(StringTable.ReadString(1410623), 0, HeKind, False, False, "", StringTable.ReadString(50523), 0)
            End If
            ' The keep-together layout is applied on both branches, after either the table or the
            ' message row.
            AutoReportModule.ApplyKeepTogetherLayout(HeKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        Private Sub ExportMatrix()
            ' LastRow and LastColumn are the counts minus one. The square check sets IsEnabled
            ' here, but both branches further down assign it again.
            LastColumn = _columnCount - 1
            LastRow = _rowCount - 1
            If LastRow = LastColumn Then
                IsEnabled = True
            Else
                IsEnabled = False
            End If
            Bay = 0
            FirstRowOffset = 0
            ' Data starts after Grade rows and Iterations columns. With both zero, rows 1 to
            ' LastRow and columns 1 to LastColumn are read.
            FirstRowIndex = 1 + Grade
            FirstColumnIndex = 1 + Iterations

            Dim row As Integer, col As Integer, col2 As Integer, row2 As Integer
            Dim columnLabels() As String
            Dim counts(,) As Double
            Dim nCols As Integer, nRows As Integer
            Dim rowLabels() As String
            Dim srcRow As Integer, srcCol As Integer

            ' Counts each data row whose cells sum to zero into FirstRowOffset. Cells is read one
            ' row below the loop index, so loop row r reads Cells(r + 1, c).
            For row = FirstRowIndex To LastRow
                Load = 0
                For col = FirstColumnIndex To LastColumn
                    Load = Load + Cells(row + 1, col + 1 - 1)
                Next
                If Load = 0 Then
                    FirstRowOffset = FirstRowOffset + 1
                End If
            Next

            ' The same zero-sum test is applied per column, and each all-zero column adds one to
            ' Bay.
            For col2 = FirstColumnIndex To LastColumn
                Load = 0
                For row2 = FirstRowIndex To LastRow
                    Load = Load + Cells(row2 + 1, col2 + 1 - 1)
                Next
                If Load = 0 Then
                    Bay = Bay + 1
                End If
            Next

            ' The value at Cells(_rowCount + 1, _columnCount) gates the computation. If it is zero
            ' or negative, no matrix is built and IsEnabled ends False.
            Angle = CDbl(Cells(_rowCount + 1, _columnCount + 1 - 1))
            If Angle > 0 Then
                ' The arrays are sized by last index and filled from index 1, so index 0 stays
                ' unused. For example, _rowCount = 5 and Grade = 0 give LastRow = 4 and source
                ' rows 1 to 4, so nRows reaches 4 and still fits in counts.
                ReDim counts(LastRow, LastColumn)
                ReDim rowLabels(LastRow)
                ReDim columnLabels(LastColumn)
                nRows = 0
                nCols = 0
                For srcRow = FirstRowIndex To LastRow
                    nRows = nRows + 1
                    nCols = 0
                    Dim labelArgs() As Object = {Cells(srcRow + 1, 0)}
                    Dim copyBack() As Boolean = {True}
                    ' The row label comes from a late-bound call on Strings whose only argument is
                    ' the row's column-0 cell. copyBack lets that call write a changed argument
                    ' back, which is then stored in Cells.
                    rowLabels(nRows) = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), labelArgs, Nothing, Nothing, copyBack))
                    If copyBack(0) Then
                        Cells(srcRow + 1, 0) = labelArgs(0)
                    End If
                    For srcCol = FirstColumnIndex To LastColumn
                        nCols = nCols + 1
                        counts(nRows, nCols) = CDbl(Cells(srcRow + 1, srcCol + 1 - 1))
                        ' Column labels are built only on the pass for the first source row. Each one
                        ' joins row 0, a separator and row 1 when row 0 is not empty, and is row 1
                        ' alone otherwise.
                        If srcRow = FirstRowIndex Then
                            columnLabels(nCols) = CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {If(Cells(0, srcCol) <> "", Cells(0, srcCol) & StringTable.ReadString(50523), "") & Cells(1, srcCol)}, Nothing, Nothing, Nothing))
                        End If
                    Next
                Next
                ' All three calls receive the same matrix and labels and differ only in weight
                ' scheme. Each call overwrites IsEnabled, so the flag WriteReportHeader later
                ' reads is the result of the quadratic call.
                IsEnabled = PrimaryBoundary.ComputeKappa(nRows, nCols, counts, rowLabels, columnLabels, Proportion, AgreementStatistics.WeightScheme.Unweighted)
                IsEnabled = SecondaryBoundary.ComputeKappa(nRows, nCols, counts, rowLabels, columnLabels, Proportion, AgreementStatistics.WeightScheme.LinearWeighted)
                IsEnabled = TertiaryBoundary.ComputeKappa(nRows, nCols, counts, rowLabels, columnLabels, Proportion, AgreementStatistics.WeightScheme.QuadraticWeighted)
            Else
                IsEnabled = False
            End If
        End Sub

    End Class

End Namespace
