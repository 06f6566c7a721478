' Computes two-group comparison statistics for one slot of the _looks array, indexed by
' _currentGroup. A first pass over the filtered rows finds the largest level value among rows that
' fall in either group, and a second pass collects the measured values of each group into X1/X2.
' The collected values then give each group's mean, variance and standard deviation, the standard
' error and degrees of freedom of the difference, and a Z score that takes the hypothesis settings
' held in _looks(0). Per-group counts are also recorded in _looks(0).
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTNI


    ''' <summary>
    ''' Row-group table that is passed to both row classification and factor label formatting.
    ''' </summary>
    Private _dataTable As Object(,)

    Private Sub ComputeGroupStatistics()

        Dim value As Object
        Dim maxValue As Double

        Reporting.StyleMapper.AppendLine(_outputPanel.RichTextBox_Notes, Reporting.StringTable.ReadString(306785))


        ' _firstVar supplies the level value compared against _currentGroup, and _groupVar
        ' supplies the measured value that is accumulated.
        _firstVar.VarNo = _factorTerms(1).Var.VarNo
        _firstVar.InternalType = Enums._InternalType.Numeric

        _groupVar.VarNo = _factorData(_factorIndex).Var.VarNo
        _groupVar.InternalType = Enums._InternalType.Numeric


        _breakLabel = Reporting.ProcDataHelpers.GetVarDisplayName(_factorData(_factorIndex), _variableLabels, 0)

        ' Arrays are sized to the row count, and filling starts at index 1. A group can never hold
        ' more entries than there are rows, so index N always fits.
        ReDim _looks(_currentGroup).X1(_rowCount)
        ReDim _looks(_currentGroup).X2(_rowCount)
        ReDim _looks(_currentGroup).Look1(_rowCount)
        ReDim _looks(_currentGroup).Look2(_rowCount)


        ReDim _levelLabels1(_rowCount)
        ReDim _levelLabels2(_rowCount)
        ' The sums and counts must start from zero, because the second pass adds into M1/M2 and
        ' Mean holds a running sum until it is divided later.
        Reporting.MultiGroupAnalysis.ResetMean(_looks(_currentGroup).M1)
        Reporting.MultiGroupAnalysis.ResetMean(_looks(_currentGroup).M2)
        Reporting.MultiGroupAnalysis.ResetTwoMeansTTest(_looks(_currentGroup).TT)

        _factorName2 = Reporting.ProcDataHelpers.GetVarDisplayName(_factorData(_factorIndex), _variableLabels, 0)
        _labelSuffix1 = Reporting.CellClassifier.FormatFactorLabel(_group1Code, _breakParams, _factors, _dataTable, _variableLabels, _levelIndex, False)
        _labelSuffix2 = Reporting.CellClassifier.FormatFactorLabel(_group2Code, _breakParams, _factors, _dataTable, _variableLabels, _levelIndex, False)
        _outputLabel1 = _factorName2 & Reporting.StringTable.ReadString(950758) & _labelSuffix1
        _outputLabel2 = _factorName2 & Reporting.StringTable.ReadString(950758) & _labelSuffix2

        ' Starts at zero, so if no qualifying row has a positive level, the test _currentGroup <=
        ' maxValue fails for every _currentGroup of 1 or more.
        maxValue = 0.0

        For _rowIndex = 1 To _rowCount


            ' Fires on rows 1, 1001, 2001 and so on, to allow cancellation and to log progress.
            If _rowIndex Mod 1000 = 1 Then
                Reporting.ChartHelpers.PollForCancel()
                Reporting.StyleMapper.AppendLine(_outputPanel.RichTextBox_Notes, Reporting.StringTable.ReadString(570508) & _rowIndex)

            End If

            If Reporting.FilterEvaluator.CanShowRow(_rowIndex, True) Then

                _rowStatus = Reporting.CellClassifier.ClassifyRowGroup(_rowIndex, _breakParams, _factors, _dataTable)

                If (_rowStatus = _group1Code Or _rowStatus = _group2Code) Then

                    _groupVar.Row = _rowIndex
                    _cellValue = Reporting.ProcDataHelpers.GetSheetValue(_groupVar)

                    ' Only rows whose measured value is present count toward the maximum level.
                    If Not _groupVar.IsMissing Then

                        _firstVar.Row = _rowIndex
                        value = Reporting.ProcDataHelpers.GetSheetValue(_firstVar)

                        If value > maxValue Then
                            maxValue = CDbl(value)
                        End If

                    End If

                End If

            End If

        Next _rowIndex

        ' Second pass: rows that pass the filter are assigned to group 1 or group 2 by their
        ' classification code.
        For _rowIndex = 1 To _rowCount

            If _rowIndex Mod 1000 = 1 Then
                Reporting.ChartHelpers.PollForCancel()
                Reporting.StyleMapper.AppendLine(_outputPanel.RichTextBox_Notes, Reporting.StringTable.ReadString(570508) & _rowIndex)
            End If

            If Reporting.FilterEvaluator.CanShowRow(_rowIndex, True) Then

                _rowStatus = Reporting.CellClassifier.ClassifyRowGroup(_rowIndex, _breakParams, _factors, _dataTable)
                If _rowStatus = _group1Code Then
                    _groupVar.Row = _rowIndex
                    _cellValue = Reporting.ProcDataHelpers.GetSheetValue(_groupVar)
                    _firstVar.Row = _rowIndex
                    value = Reporting.ProcDataHelpers.GetSheetValue(_firstVar)

                    ' A row qualifies when its level lies in 1.._currentGroup and _currentGroup
                    ' does not exceed the largest level seen. For example, with _currentGroup=3
                    ' and maxValue=5, levels 1, 2 and 3 qualify; with maxValue=2, no row
                    ' qualifies.
                    If 1 <= value And value <= _currentGroup And _currentGroup <= maxValue Then
                        If Not _groupVar.IsMissing Then

                            ' N doubles as the next 1-based slot. The label records the source row
                            ' number, and Mean holds a sum until it is finalised below.
                            _looks(_currentGroup).M1.N += 1.0
                            _looks(_currentGroup).X1(CInt(_looks(_currentGroup).M1.N)) = CDbl(_cellValue)
                            _levelLabels1(CInt(_looks(_currentGroup).M1.N)) = CStr(_rowIndex)
                            _looks(_currentGroup).M1.Mean += _cellValue
                            _looks(_currentGroup).Look1(CInt(_looks(_currentGroup).M1.N)) = CInt(value)
                        End If
                    End If
                End If
                If _rowStatus = _group2Code Then
                    _groupVar.Row = _rowIndex
                    _cellValue = Reporting.ProcDataHelpers.GetSheetValue(_groupVar)
                    _firstVar.Row = _rowIndex
                    value = Reporting.ProcDataHelpers.GetSheetValue(_firstVar)

                    If 1 <= value And _currentGroup >= value And _currentGroup <= maxValue Then
                        If Not _groupVar.IsMissing Then

                            _looks(_currentGroup).M2.N += 1.0
                            _looks(_currentGroup).X2(CInt(_looks(_currentGroup).M2.N)) = CDbl(_cellValue)
                            _levelLabels2(CInt(_looks(_currentGroup).M2.N)) = CStr(_rowIndex)
                            _looks(_currentGroup).M2.Mean += _cellValue
                            _looks(_currentGroup).Look2(CInt(_looks(_currentGroup).M2.N)) = CInt(value)

                        End If
                    End If
                End If
            End If
        Next _rowIndex



        With _looks(_currentGroup)
            ' With N=1, Mean already equals the single value, since the sum of one item needs no
            ' division.
            _looks(0).N1In(_currentGroup) = .M1.N
            If .M1.N = 1.0 Then
                .M1.SumSquares = 0.0
                .M1.Var = 0.0
                .M1.StdDev = 0.0
                .M1.SE = 0.0
            ' Worked example: values 2, 4, 6 give mean 4, sum of squares 8, variance 8/2=4 and SD
            ' 2.
            ElseIf .M1.N >= 2.0 Then
                .M1.Mean = .M1.Mean / .M1.N
                Dim Sum As Double = 0.0

                For m As Integer = 1 To CInt(.M1.N)
                    Dim dx As Double = Reporting.SpecialFunctions.SafeAdd(.X1(m), -.M1.Mean)
                    Sum = Sum + dx * dx
                Next m
                .M1.SumSquares = Sum

                .M1.Var = Sum / (.M1.N - 1.0)
                .M1.StdDev = Math.Sqrt(.M1.Var)
            Else
                .M1.StdDev = 0.0
                .M1.Var = 0.0
            End If
            _looks(0).N2In(_currentGroup) = .M2.N
            If .M2.N = 1.0 Then
                .M2.SumSquares = 0.0
                .M2.Var = 0.0
                .M2.StdDev = 0.0
                .M2.SE = 0.0
            ElseIf .M2.N >= 2.0 Then
                .M2.Mean = .M2.Mean / .M2.N

                Dim Sump As Double = 0.0

                For x As Integer = 1 To CInt(.M2.N)
                    Dim dxp As Double = Reporting.SpecialFunctions.SafeAdd(.X2(x), -.M2.Mean)
                    Sump = Sump + dxp * dxp
                Next x
                .M2.SumSquares = Sump

                .M2.Var = Sump / (.M2.N - 1.0)
                .M2.StdDev = Math.Sqrt(.M2.Var)
            Else
                .M2.StdDev = -1.7E+308
                .M2.Var = -1.7E+308
            End If
            ' The difference is defined only when both groups have at least one value; otherwise
            ' it is marked with -1.7E+308, which later blocks the Z score.
            If .M1.N >= 1.0 And .M2.N >= 1.0 Then
                .Dif.Mean = .M1.Mean - .M2.Mean
                .Diff = .M1.Mean - .M2.Mean
            Else
                .Dif.Mean = -1.7E+308
                .Diff = -1.7E+308
            End If
            .Dif.Var = 0.0
            ' tType 0 uses unpooled variances. Example: group 1 with n=3 and variance 4 plus group
            ' 2 with n=2 and variance 2 gives Dif.Var=4/3+1≈2.333.
            If _groupMeanType.tType = 0 Then
                If .M1.N >= 2.0 Then
                    .Dif.Var = .M1.SumSquares / (.M1.N - 1.0) / .M1.N
                End If
                If .M2.N >= 2.0 Then
                    .Dif.Var = .Dif.Var + .M2.SumSquares / (.M2.N - 1.0) / .M2.N
                End If
                If Not .Dif.StdDev = -1.7E+308 Then
                    .Dif.StdDev = Math.Sqrt(.Dif.Var)
                End If

                ' Welch–Satterthwaite df. With the example above this is
                ' 2.333²/((4/3)²/2+1²/1)≈5.444/1.889≈2.88.
                If .M1.N >= 2.0 And .M2.N >= 2.0 Then
                    Dim i1s As Double = .M1.Var / .M1.N
                    Dim i2s As Double = .M2.Var / .M2.N
                    Dim nu1 As Double = (i1s + i2s) * (i1s + i2s)
                    Dim nu2 As Double = i1s * i1s / (.M1.N - 1.0) + i2s * i2s / (.M2.N - 1.0)
                    .dfData = nu1 / nu2
                End If
            Else
                ' Pooled variance scaled by (1/n1+1/n2). With the same example this is
                ' (2·4+1·2)/3≈3.333, times 0.8333≈2.778, with df=3.
                If .M1.N >= 2.0 And .M2.N >= 2.0 Then
                    .Dif.Var = ((.M1.N - 1.0) * .M1.Var + (.M2.N - 1.0) * .M2.Var) / (.M1.N + .M2.N - 2.0)
                    .Dif.Var = .Dif.Var * (1.0 / .M1.N + 1.0 / .M2.N)
                    .dfData = .M1.N + .M2.N - 2.0
                End If
                If Not .Dif.StdDev = -1.7E+308 Then
                    .Dif.StdDev = Math.Sqrt(.Dif.Var)
                End If

            End If
            .SDdiff = .Dif.StdDev
            ' A Z score is produced only for a positive spread and a defined difference; otherwise
            ' it gets the marker.
            If .SDdiff > 0.0 And .Diff <> -1.7E+308 Then
                ' AlternativeHypo 1 subtracts the margin NIM from the difference, and every other
                ' setting adds it.
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        .Z = (.Diff - _looks(0).NIM) / .SDdiff
                    Case Else
                        .Z = (.Diff + _looks(0).NIM) / .SDdiff
                End Select

            Else
                .Z = -1.7E+308
            End If
        End With
    End Sub

End Class

End Namespace
