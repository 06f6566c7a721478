' Computes a two-group comparison for one level slot of _looks. It collects grouping-variable
' values from rows in two chosen groups, then derives each group's mean, sum of squares, variance
' and standard deviation. From those it derives the mean difference, its variance and standard
' deviation, degrees of freedom and a Z ratio. Rows are scanned twice. The first pass finds the
' largest first-factor value among eligible rows, and the second collects rows whose first-factor
' value lies from 1 to _levelIndex. Results go into _looks(_levelIndex), and the group sizes go
' into _looks(0) at position _levelIndex.
#Region "Imports"

Imports Reporting

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansT

#Region "Class Level Declarations"

#End Region

#Region "ComputeTwoMeans"

    ''' <summary>
    ''' Works entirely through class fields, including the loop counter _rowIndex and _currentValue,
    ''' so those fields keep the last row's values after it returns.
    ''' </summary>
    Private Sub ComputeTwoMeans()
        Dim DataVal As Object

        Dim dv As Double
        Dim dv2 As Double
        Dim dw As Double
        Dim dw2 As Double
        Dim dx As Double
        Dim dy As Double
        Dim dy2 As Double

        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(306785))

        ' The values that are averaged come from _groupValue; _valueOne only decides which level a
        ' row belongs to.
        _valueOne.VarNo = _factorsRef(1).Var.VarNo
        _valueOne.InternalType = Enums._InternalType.Numeric
        _groupValue.VarNo = _factorsCopy(_factorIndex).Var.VarNo
        _groupValue.InternalType = Enums._InternalType.Numeric

        SecondLineText = ProcDataHelpers.GetVarDisplayName(_factorsCopy(_factorIndex), _factorPosition, 0)

        ' Arrays are sized to _maxRow because every row could fall in one group; slots are filled
        ' from index 1 by the running count, so index 0 is left unused.
        ReDim _looks(_levelIndex).X1(_maxRow), _looks(_levelIndex).X2(_maxRow),
        _looks(_levelIndex).Look1(_maxRow), _looks(_levelIndex).Look2(_maxRow)
        ReDim _levelNames1(_maxRow), _levelNames2(_maxRow)

        MultiGroupAnalysis.ResetMean(_looks(_levelIndex).M1)
        MultiGroupAnalysis.ResetMean(_looks(_levelIndex).M2)
        MultiGroupAnalysis.ResetTwoMeansTTest(_looks(_levelIndex).TT)
        _prefix = ProcDataHelpers.GetVarDisplayName(_factorsCopy(_factorIndex), _factorPosition, 0)
        _labelOne = CellClassifier.FormatFactorLabel(_groupOneCode, BreakParams, _factors, _cellValues, _factorPosition, _dataCount, False)
        _labelTwo = CellClassifier.FormatFactorLabel(_groupTwoCode, BreakParams, _factors, _cellValues, _factorPosition, _dataCount, False)
        ' Each caption joins the factor display name, a fixed separator string and that group's
        ' label.
        _outputOne = _prefix & StringTable.ReadString(950758) & _labelOne
        _outputTwo = _prefix & StringTable.ReadString(950758) & _labelTwo
        ' dx starts at zero, so if no eligible row has a positive first-factor value, the later
        ' test _levelIndex <= dx rejects every row and both groups stay empty.
        dx = 0.0#

        For _rowIndex = 1 To _maxRow
            ' Rows 1, 1001, 2001 and so on poll for cancellation and append a progress line with
            ' the row number.
            If _rowIndex Mod 1000 = 1 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_rowIndex))
            End If

            If FilterEvaluator.CanShowRow(_rowIndex, True) Then

                _rowCode = CellClassifier.ClassifyRowGroup(_rowIndex, BreakParams, _factors, _cellValues)

                ' Only rows of the two compared groups with a non-missing grouping value
                ' contribute to the maximum.
                If _rowCode = _groupOneCode Or _rowCode = _groupTwoCode Then
                    _groupValue.Row = _rowIndex 'Grouping varible
                    _currentValue = ProcDataHelpers.GetSheetValue(_groupValue)

                    If Not _groupValue.IsMissing Then

                        _valueOne.Row = _rowIndex                     'report variable
                        DataVal = ProcDataHelpers.GetSheetValue(_valueOne)

                        ' DataVal is an Object, so this comparison is late bound on its runtime
                        ' type.
                        If DataVal > dx Then
                            dx = CDbl(DataVal)
                        End If

                    End If
                End If
            End If
        Next

        For _rowIndex = 1 To _maxRow

            If _rowIndex Mod 1000 = 1 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_rowIndex))
            End If

            If FilterEvaluator.CanShowRow(_rowIndex, True) Then

                _rowCode = CellClassifier.ClassifyRowGroup(_rowIndex, BreakParams, _factors, _cellValues)

                If _rowCode = _groupOneCode Then
                    _groupValue.Row = _rowIndex 'Grouping varible 
                    _currentValue = ProcDataHelpers.GetSheetValue(_groupValue)
                    _valueOne.Row = _rowIndex                         'report variable
                    DataVal = ProcDataHelpers.GetSheetValue(_valueOne)

                    ' A row is kept only when its first-factor value reaches this level. With dx =
                    ' 5 and _levelIndex = 3, values 1, 2 and 3 are kept; with dx = 2 the level
                    ' exceeds the maximum and nothing is kept. And does not short-circuit, so
                    ' every operand is evaluated.
                    If 1 <= DataVal And DataVal <= _levelIndex And _levelIndex <= dx AndAlso Not _groupValue.IsMissing Then
                        With _looks(_levelIndex)
                            ' N doubles as the 1-based write position, keeping X1, _levelNames1
                            ' and Look1 aligned; Mean holds the running sum until it is divided
                            ' below.
                            .M1.N += 1.0#
                            .X1(CInt(.M1.N)) = _currentValue
                            _levelNames1(CInt(.M1.N)) = CStr(_rowIndex)

                            .M1.Mean += _currentValue
                            .Look1(CInt(.M1.N)) = CInt(DataVal)
                        End With
                    End If
                End If

                If _rowCode = _groupTwoCode Then


                    _groupValue.Row = _rowIndex                           'Grouping varible 
                    _currentValue = ProcDataHelpers.GetSheetValue(_groupValue)
                    _valueOne.Row = _rowIndex                         'report variable
                    DataVal = ProcDataHelpers.GetSheetValue(_valueOne)

                    ' Same inclusion rule as group one, writing into the second group's arrays.
                    If 1 <= DataVal And _levelIndex >= DataVal And _levelIndex <= dx _
                    AndAlso Not _groupValue.IsMissing Then

                        With _looks(_levelIndex)


                            .M2.N += 1.0#
                            .X2(CInt(.M2.N)) = _currentValue

                            _levelNames2(CInt(.M2.N)) = CStr(_rowIndex)

                            .M2.Mean += _currentValue
                            .Look2(CInt(.M2.N)) = CInt(DataVal)
                        End With
                    End If
                End If
            End If
        Next

        With _looks(_levelIndex)

            _looks(0).N1In(_levelIndex) = .M1.N
            ' With a single value the running sum already equals the mean, so no division is done
            ' and the spread measures are zero.
            If .M1.N = 1.0# Then
                .M1.SumSquares = 0.0#
                .M1.Var = 0.0#
                .M1.StdDev = 0.0#
                .M1.SE = 0.0#
            ElseIf .M1.N >= 2.0# Then '
                .M1.Mean = .M1.Mean / .M1.N
                dv2 = 0.0#

                ' Deviations from the finished mean are squared and summed, then divided by N - 1
                ' for the sample variance.
                For i As Integer = 1 To CInt(.M1.N)
                    dv = SpecialFunctions.AddDoubles(.X1(i), -.M1.Mean)
                    dy = dv
                    dv2 = dv2 + dv * dy
                Next i
                .M1.SumSquares = dv2
                .M1.Var = dv2 / (.M1.N - 1.0#)
                .M1.StdDev = Math.Sqrt(.M1.Var)


            Else
                .M1.StdDev = 0.0#
                .M1.Var = 0.0#
            End If

            _looks(0).N2In(_levelIndex) = .M2.N
            If .M2.N = 1.0# Then
                .M2.SumSquares = 0.0#
                .M2.Var = 0.0#
                .M2.StdDev = 0.0#
                .M2.SE = 0.0#
            ElseIf .M2.N >= 2.0# Then
                .M2.Mean = .M2.Mean / .M2.N
                dw2 = 0.0#
                For i2 As Integer = 1 To CInt(.M2.N)
                    dv = SpecialFunctions.AddDoubles(.X2(i2), -.M2.Mean)
                    dw = dv
                    dw2 = dw2 + dv * dw
                Next i2
                .M2.SumSquares = dw2
                .M2.Var = dw2 / (.M2.N - 1.0#)
                .M2.StdDev = Math.Sqrt(.M2.Var)

            Else
                ' An empty second group gets the -1.7E+308 sentinel that this method uses for
                ' undefined results.
                .M2.StdDev = -1.7E+308
                .M2.Var = -1.7E+308
            End If

            ' The difference needs at least one value in each group; otherwise it takes the
            ' sentinel, which later prevents a Z value.
            If .M1.N >= 1.0# And .M2.N >= 1.0# Then
                .Dif.Mean = .M1.Mean - .M2.Mean
                .Diff = .M1.Mean - .M2.Mean
            Else
                .Dif.Mean = -1.7E+308
                .Diff = -1.7E+308
            End If

            .Dif.Var = 0.0#

            ' tType 0 adds each group's variance over N for every group with N >= 2, and the
            ' Welch-Satterthwaite formula gives df. Example: n1 = 5 with variance 4 and n2 = 10
            ' with variance 9 give 0.8 + 0.9 = 1.7, and df = 2.89 / (0.16 + 0.09) = 11.56.
            If _meanType.tType = 0 Then
                If .M1.N >= 2.0# Then .Dif.Var = (.M1.SumSquares / (.M1.N - 1.0#)) / .M1.N
                If .M2.N >= 2.0# Then .Dif.Var = .Dif.Var + (.M2.SumSquares / (.M2.N - 1.0#)) / .M2.N

                ' The square root is skipped while StdDev holds the sentinel.
                If .Dif.StdDev <> -1.7E+308 Then .Dif.StdDev = Math.Sqrt(.Dif.Var)

                If .M1.N >= 2.0# And .M2.N >= 2.0# Then
                    dw2 = .M1.Var / .M1.N
                    ' dx is reused here as a temporary because its row maximum is no longer
                    ' needed.
                    dx = .M2.Var / .M2.N
                    dy2 = (dw2 + dx) * (dw2 + dx)
                    dy = dw2 * dw2 / (.M1.N - 1.0#) + dx * dx / (.M2.N - 1.0#)
                    .dfData = dy2 / dy
                End If
            Else
                ' Other tType values pool the variances weighted by N - 1. Example: n1 = 5 with
                ' variance 4 and n2 = 10 with variance 9 give 97 / 13 ≈ 7.46, times 0.3 ≈ 2.24,
                ' with df 13. dfData is set only when both groups have N >= 2.
                If .M1.N >= 2.0# And .M2.N >= 2.0# Then
                    .Dif.Var = ((.M1.N - 1.0#) * .M1.Var + (.M2.N - 1.0#) * .M2.Var) / (.M1.N + .M2.N - 2.0#)
                    .Dif.Var = .Dif.Var * (1.0# / .M1.N + 1.0# / .M2.N)
                    .dfData = .M1.N + .M2.N - 2.0#
                End If

                If .Dif.StdDev <> -1.7E+308 Then .Dif.StdDev = Math.Sqrt(.Dif.Var)
            End If
            .SDdiff = .Dif.StdDev


            ' Z is the difference divided by its standard deviation; a zero spread or an undefined
            ' difference gives the sentinel instead of a division.
            If .SDdiff > 0.0# And .Diff <> -1.7E+308 Then
                .Z = .Diff / .SDdiff
            Else
                .Z = -1.7E+308
            End If

        End With


    End Sub

#End Region

End Class
End Namespace
