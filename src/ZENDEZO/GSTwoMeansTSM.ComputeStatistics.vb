' Gathers the observations of one numeric variable for two classified groups, limited to the
' current subgroup, and computes each group's mean, sum of squares, variance and standard
' deviation, then the difference of means, its standard error, its degrees of freedom and a Z
' statistic. Rows first pass the display filter and are classified by CellClassifier against
' _codeOne and _codeTwo. A first pass over the rows finds the largest subgroup value and a second
' pass collects the values. All results land in _looks(_groupIndex), while the group counts are
' copied into _looks(0). MeanType.tType chooses between unpooled and pooled variance.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTSM

    ''' <summary>
    ''' Needs _groupIndex, _factorIndex, _codeOne, _codeTwo and _lastRow set beforehand, and needs
    ''' _looks to hold both element 0 and element _groupIndex.
    ''' </summary>
    Private Sub ComputeStatistics()

        ' Compute the Descriptive Statistics

        Dim i As Integer
        ' Xi and XiA hold the same deviation from the mean, and SS accumulates its square.
        Dim Xi, XiA, SS As Double

        ' Declared as Object because GetSheetValue's result is compared and converted late-bound
        ' under Option Strict Off.
        Dim d As Object

        StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(306785))

        _groupVariable.VarNo = _factorsA(1).Var.VarNo
        _groupVariable.InternalType = Enums._InternalType.Numeric

        _factorVariable.VarNo = _factorRows(_factorIndex).Var.VarNo
        _factorVariable.InternalType = Enums._InternalType.Numeric

        _factorLabel = ProcDataHelpers.GetVarDisplayName(_factorRows(_factorIndex), VariableLabels, 0)

        ' ReDim without Preserve clears earlier data for this subgroup; the sizes allow 1-based
        ' indexing by the running count, up to one slot per row.
        ReDim _looks(_groupIndex).X1(_lastRow)
        ReDim _looks(_groupIndex).X2(_lastRow)

        ReDim _looks(_groupIndex).Look1(_lastRow)
        ReDim _looks(_groupIndex).Look2(_lastRow)

        ReDim _labels1(_lastRow)
        ReDim _labels2(_lastRow)

        ' The Mean fields serve as running sums during collection, so they must start from a reset
        ' state.
        MultiGroupAnalysis.ResetMean(_looks(_groupIndex).M1)
        MultiGroupAnalysis.ResetMean(_looks(_groupIndex).M2)
        MultiGroupAnalysis.ResetTwoMeansTTest(_looks(_groupIndex).TT)

        _factorName = ProcDataHelpers.GetVarDisplayName(_factorRows(_factorIndex), VariableLabels, 0)

        _printedFirst = CellClassifier.FormatFactorLabel(_codeOne, _breakParms, _factors, _factorTable, VariableLabels, _rowCount, False)
        _printedSecond = CellClassifier.FormatFactorLabel(_codeTwo, _breakParms, _factors, _factorTable, VariableLabels, _rowCount, False)
        _reportOne = _factorName + StringTable.ReadString(950758) + _printedFirst
        _reportTwo = _factorName + StringTable.ReadString(950758) + _printedSecond

        ' Find the largest subgroup level present
        Dim MaxRow As Double = 0
        ' If no row in either group has a non-missing value, MaxRow stays 0, the range check below
        ' then rejects every row, and both counts remain 0.
        For _rowNumber = 1 To _lastRow

            ' Triggers on rows 1, 1001, 2001 and so on, allowing cancellation and reporting
            ' progress.
            If _rowNumber Mod 1000 = 1 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(570508) + CStr(_rowNumber))
            End If
            If FilterEvaluator.CanShowRow(_rowNumber, True) Then

                _lastStatus = CellClassifier.ClassifyRowGroup(_rowNumber, _breakParms, _factors, _factorTable)

                If (_lastStatus = _codeOne) Or (_lastStatus = _codeTwo) Then

                    _factorVariable.Row = _rowNumber
                    _cellValue = ProcDataHelpers.GetSheetValue(_factorVariable)

                    If Not _factorVariable.IsMissing Then
                        ' determine which is the largest level of the SubGroup
                        _groupVariable.Row = _rowNumber
                        d = ProcDataHelpers.GetSheetValue(_groupVariable)
                        If d > MaxRow Then
                            MaxRow = d
                        End If

                    End If
                End If
            End If
        Next


        For _rowNumber = 1 To _lastRow

            If _rowNumber Mod 1000 = 1 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(570508) + CStr(_rowNumber))
            End If
            If FilterEvaluator.CanShowRow(_rowNumber, True) Then

                _lastStatus = CellClassifier.ClassifyRowGroup(_rowNumber, _breakParms, _factors, _factorTable)

                If (_lastStatus = _codeOne) Then

                    _factorVariable.Row = _rowNumber
                    _cellValue = ProcDataHelpers.GetSheetValue(_factorVariable)

                    _groupVariable.Row = _rowNumber
                    d = ProcDataHelpers.GetSheetValue(_groupVariable)

                    ' make sure the subgroup is in the proper range
                    If 1 <= d And d <= _groupIndex And _groupIndex <= MaxRow AndAlso Not _factorVariable.IsMissing Then

                        ' A row is accepted when its subgroup value d lies in 1.._groupIndex and
                        ' _groupIndex does not exceed MaxRow. For example, with _groupIndex 2 and
                        ' MaxRow 3, rows whose subgroup value is 1 or 2 are collected. The
                        ' incremented count then serves as the 1-based slot for the value, its
                        ' row-number label and its subgroup value.
                        With _looks(_groupIndex)
                            .M1.N = .M1.N + 1.0#
                            .X1(CInt(.M1.N)) = CDbl(_cellValue)
                            _labels1(CInt(.M1.N)) = CStr(_rowNumber)

                            _looks(_groupIndex).M1.Mean = _looks(_groupIndex).M1.Mean + _cellValue

                            _looks(_groupIndex).Look1(CInt(_looks(_groupIndex).M1.N)) = CInt(d)

                        End With

                    End If

                End If

                ' This is a separate If rather than ElseIf, so a row whose status matched both
                ' codes would be counted in both groups.
                If (_lastStatus = _codeTwo) Then

                    _factorVariable.Row = _rowNumber
                    _cellValue = ProcDataHelpers.GetSheetValue(_factorVariable)

                    _groupVariable.Row = _rowNumber
                    d = ProcDataHelpers.GetSheetValue(_groupVariable)

                    ' Uses the same subgroup range rule as group one.
                    If 1 <= d And _groupIndex >= d And _groupIndex <= MaxRow AndAlso Not _factorVariable.IsMissing Then

                        With _looks(_groupIndex)
                            .M2.N = .M2.N + 1.0#
                            .X2(CInt(.M2.N)) = CDbl(_cellValue)
                            _labels2(CInt(.M2.N)) = CStr(_rowNumber)

                            _looks(_groupIndex).M2.Mean = _looks(_groupIndex).M2.Mean + _cellValue

                            _looks(_groupIndex).Look2(CInt(_looks(_groupIndex).M2.N)) = CInt(d)

                        End With


                    End If

                End If

            End If
        Next

        With _looks(_groupIndex)

            _looks(0).N1In(_groupIndex) = .M1.N

            ' With one value, Mean is never divided, and that value's running sum already equals
            ' the mean.
            If .M1.N = 1.0# Then

                .M1.SumSquares = 0.0#
                .M1.Var = 0.0#
                .M1.StdDev = 0.0#
                .M1.SE = 0.0#

            ' Takes two passes: it divides the sum to get the mean, then sums the squared
            ' deviations. For values 2, 4 and 6, the mean is 4, SS is 8, Var is 8/2 = 4 and StdDev
            ' is 2.
            ElseIf .M1.N >= 2.0# Then

                .M1.Mean = .M1.Mean / .M1.N
                SS = 0.0#
                For i = 1 To CInt(.M1.N)
                    XiA = SpecialFunctions.SafeAdd(.X1(i), -.M1.Mean)
                    Xi = XiA

                    SS = SS + XiA * Xi
                Next i

                .M1.SumSquares = SS

                .M1.Var = SS / (.M1.N - 1.0#)
                .M1.StdDev = Sqrt(.M1.Var)

            Else

                ' An empty group one gets 0 here, whereas an empty group two gets the -1.7E+308
                ' marker below.
                .M1.StdDev = 0.0#
                .M1.Var = 0.0#

            End If

            _looks(0).N2In(_groupIndex) = .M2.N
            If .M2.N = 1.0# Then

                .M2.SumSquares = 0.0#
                .M2.Var = 0.0#
                .M2.StdDev = 0.0#
                .M2.SE = 0.0#

            ElseIf .M2.N >= 2.0# Then

                .M2.Mean = .M2.Mean / .M2.N
                SS = 0.0#
                For i = 1 To CInt(.M2.N)
                    XiA = SpecialFunctions.SafeAdd(.X2(i), -.M2.Mean)
                    Xi = XiA

                    SS = SS + XiA * Xi
                Next

                .M2.SumSquares = SS

                .M2.Var = SS / (.M2.N - 1.0#)
                .M2.StdDev = Sqrt(.M2.Var)

            Else

                .M2.StdDev = -1.7E+308
                .M2.Var = -1.7E+308

            End If


            ' A difference is defined only when each group has at least one value; otherwise
            ' -1.7E+308 marks it.
            If .M1.N >= 1 And .M2.N >= 1 Then
                .Dif.Mean = .M1.Mean - .M2.Mean
                .Diff = .M1.Mean - .M2.Mean
            Else
                .Dif.Mean = -1.7E+308
                .Diff = -1.7E+308
            End If


            '''''''''''''''''''''''''''''''''
            ' Now in a Single Subgroup
            '''''''''''''''''''''''''''''''''

            .Dif.Var = 0.0#

            ' With tType 0, the variances are not pooled: Dif.Var = Var1/N1 + Var2/N2, and a group
            ' with fewer than two values contributes nothing to it.
            If MeanType.tType = 0 Then

                ' t-test

                If .M1.N >= 2.0# Then
                    .Dif.Var = .M1.SumSquares / (.M1.N - 1.0#) / .M1.N
                End If

                If .M2.N >= 2.0# Then
                    .Dif.Var = .Dif.Var + .M2.SumSquares / (.M2.N - 1.0#) / .M2.N
                End If

                If Not (.Dif.StdDev = -1.7E+308) Then
                    .Dif.StdDev = Sqrt(.Dif.Var)
                End If

                ' Compute DF

                Dim VarI As Double
                Dim NRatio As Double
                Dim NCK As Double
                Dim NCMK As Double

                ' Welch–Satterthwaite degrees of freedom. For N1 = N2 = 3 and both variances 4,
                ' each term is 4/3, NCK is (8/3)² ≈ 7.111, NCMK is (16/9)/2 + (16/9)/2 ≈ 1.778 and
                ' dfData is 4. When either group has fewer than two values, dfData is not assigned
                ' here.
                If .M1.N >= 2.0# And .M2.N >= 2.0# Then
                    VarI = .M1.Var / .M1.N
                    NRatio = .M2.Var / .M2.N
                    NCK = (VarI + NRatio) * (VarI + NRatio)
                    NCMK = (VarI * VarI) / (.M1.N - 1.0#) + (NRatio * NRatio) / (.M2.N - 1.0#)
                    .dfData = NCK / NCMK
                End If

            Else

                ' Pooled variance, which needs both groups to have at least two values; otherwise
                ' Dif.Var stays 0 and dfData is not assigned. For N1 = N2 = 3 and both variances
                ' 4, the pooled variance is 4, Dif.Var is 4 × (1/3 + 1/3) ≈ 2.667 and dfData is 4.
                If .M1.N >= 2.0# And .M2.N >= 2.0# Then

                    .Dif.Var = ((.M1.N - 1.0#) * .M1.Var + (.M2.N - 1.0#) * .M2.Var) / (.M1.N + .M2.N - 2.0#)

                    .Dif.Var = .Dif.Var * (1.0# / .M1.N + 1.0# / .M2.N)

                    .dfData = .M1.N + .M2.N - 2.0#

                End If

                If Not (.Dif.StdDev = -1.7E+308) Then
                    .Dif.StdDev = Sqrt(.Dif.Var)
                End If

            End If

            ' Compute Standard Deviation of Difference
            .SDdiff = .Dif.StdDev


            ' Z is computed only when SDdiff is positive and Diff is observed; -1.7E+308 marks it
            ' otherwise. For Diff 3, SM 1 and SDdiff 0.5, Z is 4, or 8 when AlternativeHypo is 1.
            If .SDdiff > 0 And .Diff <> -1.7E+308 Then
                ' The hypothesised shift _looks(0).SM is added when AlternativeHypo is 1 and
                ' subtracted for every other value.
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        .Z = (.Diff + _looks(0).SM) / .SDdiff
                    Case Else
                        .Z = (.Diff - _looks(0).SM) / .SDdiff
                End Select
            Else
                .Z = -1.7E+308
            End If

        End With


    End Sub

End Class

End Namespace
