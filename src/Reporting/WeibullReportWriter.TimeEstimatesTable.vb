' Builds one table of the Weibull report for the group at Dataset.ColumnCount. For each estimate
' point it computes one minus a distribution CDF from the .wPP parameters, asks WeibullCalculator
' for a middle value and bounds from the .wMLE fit, and writes one five-column row through
' AutoReportModule. The per-point numbers pass between steps in shared class fields (BestValue,
' LowerBound, _midLimit, UpperBound, RowValues), so each point is computed before its row is
' formatted or stored. A header block precedes the first row, _reportMode switches the table
' between the values and their complements, and in value mode the same numbers can also be written
' to the data store for plotting.
Option Strict Off
Option Explicit On

Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class WeibullReportWriter

    ''' <summary>
    ''' Reads class fields such as Dataset, GroupIndex, _reportMode, _showParameters and
    ''' ConfidenceZ, and writes only to the notes panel, AutoReportModule and the data store.
    ''' _plotCount is not reset here, so stored rows keep numbering on from earlier calls.
    ''' </summary>
    Private Sub WriteWeibullReport2()
        ' Zero makes the first printed row emit the header block.
        HeaderRowCount = 0
        Dim L As Integer
        With Dataset.Groups(Dataset.ColumnCount)

            ' With no .wMLE samples, nothing is produced: no note, no table and no final layout
            ' call.
            SampleCount = .wMLE.M
            If ((SampleCount = 0)) Then Exit Sub

            StyleMapper.AppendLine(Panel.RichTextBox_Notes, Labels(85))
            XVector = New Double(SampleCount) {}

            For PointIndex = 1 To Dataset.Iterations

                ' A fresh array for each point means slots skipped in complement mode stay empty
                ' rather than keeping the previous row's text.
                ReDim RowValues(5)

                ShiftedValue = Dataset.Estimates(PointIndex) - .wPP.Threshold.Value
                ' -1.7E+308 is the no-value marker. Complement mode tests it for this value and
                ' for the three outputs of ComputeStandardErrorBounds.
                BestValue = -1.7E+308

                ' Points at or below the .wPP threshold get 1.0. So do nonpositive scales and
                ' unlisted distribution codes.
                If ((ShiftedValue > 0.0#)) Then

                    ' Rank8 picks the transform of the shifted value: 1 is the natural log, 2 is
                    ' HazardTransform, and any other code keeps the raw value.
                    Select Case Dataset.Rank8
                        Case 1
                            LinearPredictor = Log(ShiftedValue)
                        Case 2
                            LinearPredictor = SpecialFunctions.HazardTransform(ShiftedValue)
                        Case Else
                            LinearPredictor = ShiftedValue
                    End Select

                    If ((.wPP.Scale.Value > 0.0#)) Then

                        ' FirstRow picks the distribution family. Every listed branch returns one
                        ' minus a CDF of a standardized value.
                        Select Case Dataset.FirstRow
                            Case 4,
                                 8
                                If ((.wPP.Shape.Value <> 0.0#)) Then
                                    InverseShape = 1.0# / .wPP.Shape.Value
                                End If
                                If ((.wPP.Scale.Value <> 0.0#)) Then
                                    LogScale = Log(Abs(.wPP.Scale.Value))
                                End If
                                ' Example with Rank8 = 1, estimate 10, threshold 0, shape 2 and
                                ' scale 5: ln 10 ≈ 2.3026 and LogScale ≈ 1.6094. With InverseShape
                                ' 0.5, ReducedValue ≈ 0.6931 / 0.5 ≈ 1.3863 goes into GumbelCdf.
                                ReducedValue = (LinearPredictor - LogScale) / InverseShape

                                BestValue = 1.0# - DistributionFunctions.GumbelCdf(ReducedValue)
                            Case 5
                                ' For codes 5, 1–3 and 6–7, Shape.Value acts as the location and
                                ' Scale.Value as the divisor, unlike the log-scale form used for 4
                                ' and 8.
                                ReducedValue = (LinearPredictor - .wPP.Shape.Value) / .wPP.Scale.Value
                                BestValue = 1.0# - DistributionFunctions.GumbelCdf(ReducedValue)
                            Case 1,
                                 2,
                                 3
                                ReducedValue = (LinearPredictor - .wPP.Shape.Value) / .wPP.Scale.Value
                                BestValue = 1.0# - DistributionFunctions.NormalCdf(ReducedValue)
                            Case 6,
                                 7
                                ReducedValue = (LinearPredictor - .wPP.Shape.Value) / .wPP.Scale.Value
                                BestValue = 1.0# - DistributionFunctions.LogisticCdf(ReducedValue)
                            Case Else
                                BestValue = 1.0#
                        End Select
                    Else
                        BestValue = 1.0#
                    End If
                Else
                    BestValue = 1.0#
                End If

                ' The bounds use the .wMLE threshold, not the .wPP threshold used above, so the
                ' two value columns can be shifted by different amounts.
                ShiftedValue = Dataset.Estimates(PointIndex) - .wMLE.Threshold.Value

                ' The results come back in LowerBound, _midLimit and UpperBound, which feed both
                ' the printed row and the plot storage below.
                WeibullCalculator.ComputeStandardErrorBounds(1.0#, ShiftedValue, Dataset.Rank8, Dataset.FirstRow, SampleCount, .wMLE.B(1, 1), .wMLE.B(1, 2), .wMLE.Vc, ConfidenceZ, LowerBound, _midLimit, UpperBound)

                ' Only row printing depends on _showParameters. The plot storage further down runs
                ' either way.
                If ((_showParameters <> 0)) Then

                    ' Dataset.Footnote serves as the number format for the estimate column.
                    RowValues(1) = ListSamples.FormatNumberValue(Dataset.Estimates(PointIndex), Dataset.Footnote)
                    If _reportMode = 0 Then
                        RowValues(2) = ListSamples.FormatNumberValue(BestValue, ValueFormat)
                        RowValues(3) = ListSamples.FormatNumberValue(_midLimit, ValueFormat)
                        ' In value mode, column 4 holds the upper bound and column 5 the lower
                        ' bound.
                        RowValues(5) = ListSamples.FormatNumberValue(LowerBound, ValueFormat)
                        RowValues(4) = ListSamples.FormatNumberValue(UpperBound, ValueFormat)
                    Else
                        ' Complement mode writes one minus each value and swaps the bounds' slots,
                        ' so column 4 still holds the larger number. For example, lower 0.2 and
                        ' upper 0.6 print as 0.8 and 0.4. A marker value leaves its slot empty.
                        If BestValue <> -1.7E+308 Then
                            RowValues(2) = ListSamples.FormatNumberValue(1.0# - BestValue, ValueFormat)
                        End If
                        If _midLimit <> -1.7E+308 Then
                            RowValues(3) = ListSamples.FormatNumberValue(1.0# - _midLimit, ValueFormat)
                        End If
                        If LowerBound <> -1.7E+308 Then
                            RowValues(4) = ListSamples.FormatNumberValue(1.0# - LowerBound, ValueFormat)
                        End If
                        If UpperBound <> -1.7E+308 Then
                            RowValues(5) = ListSamples.FormatNumberValue(1.0# - UpperBound, ValueFormat)
                        End If
                    End If

                    If HeaderRowCount = 0 Then

                        If _reportMode = 0 Then
                            HeaderText = Labels(85)
                        Else
                            HeaderText = Labels(84)
                        End If
                        ' When LastRow is 1 the title is plain. Otherwise the shape label for
                        ' Dataset.Order and the current group's name are appended.
                        If Dataset.LastRow = 1 Then
                            HeaderText = WeibullCalculator.GetDistributionName(Dataset.FirstRow) & StringTable.ReadString(50523) & HeaderText
                        Else
                            HeaderText = WeibullCalculator.GetDistributionName(Dataset.FirstRow) & StringTable.ReadString(50523) & HeaderText & StringTable.ReadString(938334) & ShapeLabels(Dataset.Order) & StringTable.ReadString(566560) & _groupNames(GroupIndex)
                        End If

                        AutoReportModule.SetReportTitleOnly(HeaderText, 0, CurrentHeType)
                        ' The threshold line is printed only when the .wMLE threshold is nonzero.
                        If ((.wMLE.Threshold.Value <> 0.0#)) Then
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1052613) & .wMLE.Threshold.Value, 0, CurrentHeType, 3)
                        End If
                        HeaderText = ""

                        AutoReportModule.ApplyRulerJustifications(Rulers(9), CurrentHeType)

                        ' The header spans four text lines. The arrays are sized 0..4, but only
                        ' indices 1..4 are printed.
                        FailureCount = 4
                        ReDim FirstColumn(FailureCount)
                        ReDim SecondColumn(FailureCount)
                        ReDim ThirdColumn(FailureCount)
                        ReDim FourthColumn(FailureCount)
                        ReDim ValuesColumnC(FailureCount)

                        Dim nx As Integer
                        Dim col As String
                        Dim txtcol As String
                        ' Both modes fill the same five columns with the same word pairs. The
                        ' first column gets empty words from DistTitle. The others take their
                        ' titles from SummaryTitle in value mode and from TitleDistribution in
                        ' complement mode.
                        If _reportMode = 0 Then
                            nx = 0 : col = "" : txtcol = ""
                            WeibullCalculator.FillTitleWords(nx, col, txtcol, DistTitle, FirstColumn)
                            nx = 3 : txtcol = StringTable.ReadString(1052638) : col = StringTable.ReadString(905254)
                            WeibullCalculator.FillTitleWords(nx, txtcol, col, SummaryTitle, SecondColumn)
                            nx = 3 : txtcol = StringTable.ReadString(1052657) : col = StringTable.ReadString(905254)
                            WeibullCalculator.FillTitleWords(nx, txtcol, col, SummaryTitle, ThirdColumn)
                            nx = 3 : txtcol = ReportPrefix & StringTable.ReadString(938485) : col = StringTable.ReadString(1052674)
                            WeibullCalculator.FillTitleWords(nx, txtcol, col, SummaryTitle, FourthColumn)
                            nx = 3 : txtcol = ReportPrefix & StringTable.ReadString(938500) : col = StringTable.ReadString(1052674)
                            WeibullCalculator.FillTitleWords(nx, txtcol, col, SummaryTitle, ValuesColumnC)
                        Else
                            nx = 0 : txtcol = "" : col = ""
                            WeibullCalculator.FillTitleWords(nx, txtcol, col, DistTitle, FirstColumn)
                            nx = 3 : txtcol = StringTable.ReadString(1052638) : col = StringTable.ReadString(905254)
                            WeibullCalculator.FillTitleWords(nx, txtcol, col, TitleDistribution, SecondColumn)
                            nx = 3 : txtcol = StringTable.ReadString(1052657) : col = StringTable.ReadString(905254)
                            WeibullCalculator.FillTitleWords(nx, txtcol, col, TitleDistribution, ThirdColumn)
                            nx = 3 : txtcol = ReportPrefix & StringTable.ReadString(938485) : col = StringTable.ReadString(1052674)
                            WeibullCalculator.FillTitleWords(nx, txtcol, col, TitleDistribution, FourthColumn)
                            nx = 3 : txtcol = ReportPrefix & StringTable.ReadString(938500) : col = StringTable.ReadString(1052674)
                            WeibullCalculator.FillTitleWords(nx, txtcol, col, TitleDistribution, ValuesColumnC)
                        End If

                        For LineIndex = 1 To FailureCount
                            ' Header lines where all five columns came back empty are skipped.
                            If Len(FirstColumn(LineIndex) & SecondColumn(LineIndex) & ThirdColumn(LineIndex) & FourthColumn(LineIndex) & ValuesColumnC(LineIndex)) > 0 Then
                                AutoReportModule.Invoke(FirstColumn(LineIndex), 0, SecondColumn(LineIndex), 0, ThirdColumn(LineIndex), 0, FourthColumn(LineIndex), 0, ValuesColumnC(LineIndex), 0, CurrentHeType)
                            End If
                        Next

                        ' The counter restarts from the sheet's Anchored setting and grows by one
                        ' per printed row. The header is written again only if the counter is zero
                        ' at the start of a later row.
                        HeaderRowCount = GlobalSettings.CurrentSheetFormat.Anchored

                    End If

                    ' All five columns share ValuePrecision. The trailing empty string and zero
                    ' are passed the same way for every row.
                    AutoReportModule.AppendValues(RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, RowValues(4), ValuePrecision, RowValues(5), ValuePrecision, CurrentHeType, "", 0)

                    HeaderRowCount = HeaderRowCount + 1

                End If

                ' Storage happens only in value mode with _firstOption positive. _plotCount
                ' advances even when the store is inactive, so row numbers stay aligned with
                ' points.
                If ((_firstOption > 0) And (_reportMode = 0)) Then

                    _plotCount = _plotCount + 1

                    If ((GlobalSettings.CurrentProcDataStorage.Active)) Then

                        ' Item 1 is the estimate, 2 the group's cell value, 3 BestValue, 4 the
                        ' middle value, 5 the upper bound and 6 the lower bound. Each active item
                        ' goes to row _plotCount, column L.
                        For L = 1 To 6

                            If ((GlobalSettings.CurrentProcDataStorage.ItemIsActive(L))) Then

                                Select Case L
                                    Case 1
                                        ProcDataHelpers.StoreDouble(Dataset.Estimates(PointIndex), _plotCount, L, 0)
                                    Case 2
                                        ProcDataHelpers.StoreValue(CellValues(GroupIndex), _plotCount, L, 0)
                                    Case 3
                                        ProcDataHelpers.StoreDouble(BestValue, _plotCount, L, 0)
                                    Case 4
                                        ProcDataHelpers.StoreDouble(_midLimit, _plotCount, L, 0)
                                    Case 5
                                        ProcDataHelpers.StoreDouble(UpperBound, _plotCount, L, 0)
                                    Case 6
                                        ProcDataHelpers.StoreDouble(LowerBound, _plotCount, L, 0)
                                End Select

                            End If

                        Next

                    End If
                End If

            Next

        End With

        ' This runs once after all points, even when no rows were printed because _showParameters
        ' is zero. It is skipped only by the early exit for zero samples.
        AutoReportModule.ApplyKeepTogetherLayout(CurrentHeType, MatrixPrintHelpers.Defaults.Alternative, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub

End Class
End Namespace
