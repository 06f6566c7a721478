' Writes three tables into the shared _reportDocument: a per-row listing of fitted values and
' residuals, a two-sided summary of the fitted model, and per-variable means with their minimums
' and maximums. Each method follows the same order against AutoReportModule: a title, then one or
' more header rows, then data rows, and finally an ApplyKeepTogetherLayout call that closes the
' table. The methods read state the class holds: _formatStrings for number formats, _rowValues as
' a scratch row buffer, _dataRows for per-row results, and _sums, _minValues and _maxValues for
' the column statistics.
Option Strict Off
Option Explicit On
Imports System.Math
Namespace Reporting
    Partial Friend NotInheritable Class NegBinomialFitter

        Private Sub WriteObservationTable(ByRef d As ZENDEZO.NBRegSumType)
            Dim I As Integer
            ' The listing is skipped entirely, with no title, when the total row count exceeds
            ' GlobalSettings.DefaultRowHeight.
            If d.NumRows.Total > GlobalSettings.DefaultRowHeight Then
                Exit Sub
            End If
            ' _rowCounter is set to zero only here and is never reset inside the loop, so the
            ' title and both header rows are written once, just before the first data row.
            _rowCounter = 0
            For I = 1 To d.NumRows.Total
                ' Cancellation is polled on every tenth row and once more when the header is
                ' written, so a long listing can still be interrupted.
                If I Mod 10 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                If _rowCounter = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(14010), 0, _reportDocument)
                    AutoReportModule.Invoke("", 0, d.YName, 0, StringTable.ReadString(567592), 0, StringTable.ReadString(1113732), 0, "", 0, "", 0, d.TName, 0, _reportDocument)
                    AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1113765), 0, StringTable.ReadString(828940), 0, StringTable.ReadString(1113772), 0, StringTable.ReadString(1113488), 0, _reportDocument)
                End If
                _rowCounter = _rowCounter + 1
                ' ReDim clears the buffer and gives indices 0 to 7; only slots 1 to 7 are filled,
                ' one per report column.
                ReDim _rowValues(7)
                With _dataRows(I)
                    _rowValues(1) = .id
                    _rowValues(2) = ListSamples.FormatNumberValue(.Y, _formatStrings(7))
                    _rowValues(3) = ListSamples.FormatScaledValue(_zeroValue, .Mu, _formatStrings(9))
                    _rowValues(4) = ListSamples.FormatScaledValue(_zeroValue, .Residual, _formatStrings(2))
                    _rowValues(5) = ListSamples.FormatScaledValue(_zeroValue, .PearsonResid, _formatStrings(10))
                    _rowValues(6) = ListSamples.FormatScaledValue(_zeroValue, .DevianceResid, _formatStrings(10))
                    _rowValues(7) = ListSamples.FormatNumberValue(.T, _formatStrings(8))
                End With
                Call AutoReportModule.AppendValues(_rowValues(1), _defaultAlignment, _rowValues(2), _defaultAlignment, _rowValues(3), _defaultAlignment, _rowValues(4), _defaultAlignment, _rowValues(5), _defaultAlignment, _rowValues(6), _defaultAlignment, _rowValues(7), _defaultAlignment, _reportDocument, "", 0)
            Next I
            AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
        End Sub
        ''' <summary>
        ''' Fills a 14-by-4 grid in two independent halves: columns 1 and 2 hold label and value
        ''' pairs, and columns 3 and 4 hold a shorter block of counts that shares the same top rows.
        ''' </summary>
        Private Sub WriteSummaryTable(ByRef d As ZENDEZO.NBRegSumType, ByRef e As ZENDEZO.NBSubModelType)
            Dim tFmt As String
            Dim Freq As String
            Dim Data(14, 4) As String
            Dim I As Integer
            Dim Row As Integer
            Dim FRow As Integer

            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, _reportDocument)
            AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(294819), 0, _reportDocument)

            Row = 0
            FRow = 0
            Row = Row + 1
            Data(Row, 1) = StringTable.ReadString(583102)
            Data(Row, 2) = d.YName
            If d.NumTVars > 0 Then
                tFmt = ProcDataHelpers.GetVarDisplayName(_termFactors(1), _termFactorIndex, 0)
            Else
                tFmt = StringTable.ReadString(167297)
            End If
            Row = Row + 1
            Data(Row, 1) = StringTable.ReadString(618397)
            Data(Row, 2) = tFmt
            If d.NumFreqs > 0 Then
                Freq = ProcDataHelpers.GetVarDisplayName(_frequencyFactors(1), _termFactorIndex, 0)
            Else
                Freq = StringTable.ReadString(167297)
            End If
            Row = Row + 1
            Data(Row, 1) = StringTable.ReadString(950651)
            Data(Row, 2) = Freq
            Row = Row + 1
            Data(Row, 1) = StringTable.ReadString(979025)
            Data(Row, 2) = d.NumCXVars + d.NumNXVars
            Row = Row + 1
            Data(Row, 1) = StringTable.ReadString(989622)
            ' The intercept flag is subtracted from the active count. For example, 5 active terms
            ' with Intercept = 1 show as 4.
            Data(Row, 2) = e.NumActiveXs - d.Mdl.Intercept
            ' Both branches add exactly one row, so the row layout does not depend on the
            ' intercept; without an intercept, the value cell is left empty.
            If d.Mdl.Intercept = 0 Then
                Row = Row + 1
                Data(Row, 1) = StringTable.ReadString(1113789)
                Data(Row, 2) = ""
            Else
                Row = Row + 1
                Data(Row, 1) = StringTable.ReadString(1113789)
                Data(Row, 2) = ListSamples.FormatNumberValue(e.LogLikeMax, _formatStrings(6))
            End If
            Row = Row + 1
            Data(Row, 1) = StringTable.ReadString(1113854)
            Data(Row, 2) = ListSamples.FormatNumberValue(e.LogLike, _formatStrings(6))
            Row = Row + 1
            Data(Row, 1) = StringTable.ReadString(989716)
            ' Joins iterations used and the iteration limit with a separator. For example, 7 and
            ' 50 become "7", the separator string, then "50".
            Data(Row, 2) = e.Iterations & StringTable.ReadString(278327) & d.MaxIterations
            Row = Row + 1
            Data(Row, 1) = StringTable.ReadString(1113897)
            Data(Row, 2) = d.MinBetaChange
            Row = Row + 1
            Data(Row, 1) = StringTable.ReadString(1113936)
            Data(Row, 2) = ListSamples.FormatNumberValue(e.PctDiffLL, StringTable.ReadString(181898))
            Row = Row + 1
            Data(Row, 1) = StringTable.ReadString(579400)
            Data(Row, 2) = ListSamples.FormatNumberValue(e.Beta(0), _formatStrings(1))
            Row = Row + 1
            Data(Row, 1) = StringTable.ReadString(989883)
            Data(Row, 2) = StringTable.ReadString(979436) & _ccString
            FRow = Row
            ' The right half starts again at row 1. It uses 2 rows, or 3 when a frequency variable
            ' exists, and the cells below those stay unset in the rows that are written.
            Row = 0
            Row = Row + 1
            Data(Row, 3) = StringTable.ReadString(923314)
            Data(Row, 4) = _rowLimit
            Row = Row + 1
            Data(Row, 3) = StringTable.ReadString(923510)
            Data(Row, 4) = d.N
            If d.NumFreqs > 0 Then
                Row = Row + 1
                Data(Row, 3) = StringTable.ReadString(978941)
                Data(Row, 4) = d.SumWeights
            End If
            For I = 1 To FRow
                AutoReportModule.WriteValues(Data(I, 1), Data(I, 2), Data(I, 3), Data(I, 4), _reportDocument, "", 0)
            Next I

            AutoReportModule.ScaleColumnSpacing(2, 2.0!, _reportDocument)
            AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
        End Sub
        ''' <summary>
        ''' Lists one row per numeric X variable and then one each for Y, frequency and T, giving
        ''' the weighted mean, minimum and maximum of each.
        ''' </summary>
        Private Sub WriteParameterEstimates(ByRef d As ZENDEZO.NBRegSumType)
            Dim I As Integer
            Dim J As Integer

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(108516), 0, _reportDocument)
            AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, _reportDocument)
            ' The title and header are already written when this check returns, so a zero weight
            ' total leaves a header with no rows and no closing layout call.
            If d.SumWeights = 0 Then
                Exit Sub
            End If
            ' Slots run 1 to NumNXVars for the X variables, then NumNXVars+1 for Y, +2 for
            ' frequency and +3 for T. For example, with 2 X variables, slots 3, 4 and 5 are Y,
            ' frequency and T.
            For I = 1 To d.NumNXVars + 3
                ReDim _rowValues(4)
                J = 0
                If I <= d.NumNXVars Then
                    _rowValues(1) = d.Mdl.Vars(I).VarName
                    _rowValues(2) = ListSamples.FormatNumberValue(_sums(I) / d.SumWeights, _formatStrings(12))
                    J = I
                ElseIf I = d.NumNXVars + 1 Then
                    _rowValues(1) = d.Mdl.Vars(d.YPos).VarName
                    _rowValues(2) = ListSamples.FormatNumberValue(_sums(I) / d.SumWeights, _formatStrings(12))
                    J = I
                ElseIf I = d.NumNXVars + 2 Then
                    If d.NumFreqs > 0 Then
                        _rowValues(1) = d.Mdl.Vars(d.FPos).VarName
                        ' The frequency mean divides by d.N, while every other slot divides by
                        ' d.SumWeights.
                        _rowValues(2) = ListSamples.FormatNumberValue(_sums(I) / d.N, _formatStrings(12))
                        J = I
                    End If
                Else
                    If d.NumTVars > 0 Then
                        _rowValues(1) = d.Mdl.Vars(d.TPos).VarName
                        _rowValues(2) = ListSamples.FormatNumberValue(_sums(I) / d.SumWeights, _formatStrings(12))
                        J = I
                    End If
                End If
                If J > 0 Then
                    ' _minValues and _maxValues are indexed by the same slot numbering as _sums.
                    _rowValues(3) = ListSamples.FormatNumberValue(_minValues(J), _formatStrings(12))
                    _rowValues(4) = ListSamples.FormatNumberValue(_maxValues(J), _formatStrings(12))
                    Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _defaultAlignment, _rowValues(3), _defaultAlignment, _rowValues(4), _defaultAlignment, _reportDocument, "", 0)
                End If
            Next I
            AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
        End Sub
    End Class
End Namespace
