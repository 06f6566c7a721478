' Builds a two-sample comparison of proportions for the look entry _looks(_fontSize). Each row
' that passes the filter is classified twice. The first classification places it in group 1
' (_columnCount) or group 2 (_selectedIndex). The second scores its response as 0 (_displayOrder)
' or 1 (_groupCount). A first pass over the rows finds the largest look value, and a second pass
' loads the scores into each group's arrays, optionally repeated by a frequency weight, while
' counting the ones in Mean; the counts then yield group proportions, a pooled or unpooled
' standard error and a Z statistic, optionally continuity corrected, stored on the same entry.
#Region "Imports"
Imports Reporting

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoProps


#Region "Main SubCalcs"


    ''' <summary>
    ''' Depends on class fields set before it runs: the factor lists, break parameters and grids
    ''' used for classification, the group codes compared below, and _rulerCount as the number of
    ''' rows scanned.
    ''' </summary>
    Private Sub ComputeTwoGroupStatistics()

        ' SumXX1 and SumXX2 end up as each group's count of 1 scores and SumXY1 and SumXY2 as its
        ' count of 0 scores; they stay 0 for a group with fewer than two rows.
        Dim SumXX1, SumXY1 As Double
        Dim FreqValue As Object
        Dim Freq, Idx As Integer
        Dim LookValue As Object
        Dim MaxLook As Double
        Dim OldN As Integer
        Dim SumXX2, SumXY2, CC, x1, x2, N, N1, N2, pp, pn1, pn2, StDvPoolProp, StDvPoolDiff, Z As Double

        ' Writes a starting note to the notes panel before the row scans.
        StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(306785))

        ' _referenceValue reads each row's look number and _defaultValue its frequency weight when
        ' _lineWidth is 1; both get their Row set just before each GetSheetValue call.
        _referenceValue.VarNo = _displayFactors(1).Var.VarNo
        _referenceValue.InternalType = Enums._InternalType.Numeric
        _minimumValue.VarNo = _allFactors(_decisionCode).Var.VarNo
        _secondLineText = ProcDataHelpers.GetVarDisplayName(_allFactors(_decisionCode), VariableLabel, 0)

        If _lineWidth = 1 Then
            _defaultValue.VarNo = _covariateFactors(1).Var.VarNo
            _defaultValue.InternalType = Enums._InternalType.Numeric
        End If

        'Set our Output Objects
        ReDim _looks(_fontSize).X1(_rulerCount)
        ' These arrays start with one slot per row, so the unweighted path can store at index N
        ' directly, since N cannot exceed the rows scanned; the weighted path resizes them itself.
        ReDim _looks(_fontSize).X2(_rulerCount)
        ReDim _looks(_fontSize).Look1(_rulerCount)
        ReDim _looks(_fontSize).Look2(_rulerCount)
        ReDim _lineLabels(_rulerCount)
        ReDim _lineTitles(_rulerCount)

        ' N and Mean of M1 and M2 are added to in the loading loop, so these resets must come
        ' before it.
        MultiGroupAnalysis.ResetMean(_looks(_fontSize).M1)
        MultiGroupAnalysis.ResetMean(_looks(_fontSize).M2)
        MultiGroupAnalysis.ResetTwoMeansTTest(_looks(_fontSize).TT)

        _primaryLabel = ProcDataHelpers.GetVarDisplayName(_allFactors(_decisionCode), VariableLabel, 0)
        _secondaryLabel = CellClassifier.FormatFactorLabel(_columnCount, _breakParms, _factors, _dataGrid, VariableLabel, _optionFlags, False)
        _tertiaryLabel = CellClassifier.FormatFactorLabel(_selectedIndex, _breakParms, _factors, _dataGrid, VariableLabel, _optionFlags, False)
        ' Row and column labels join the decision variable's name with each group's factor label.
        _rowLabel = _primaryLabel & StringTable.ReadString(950758) & _secondaryLabel
        _columnLabel = _primaryLabel & StringTable.ReadString(950758) & _tertiaryLabel

        'Find the largest look number
        MaxLook = 0
        ' Only rows in either group with a response code of _displayOrder or _groupCount count
        ' here, the same rows the next loop may load; starting MaxLook at 0 means looks at or
        ' below 0 never raise it.
        For _startIndex = 1 To _rulerCount
            ' Rows 1, 1001, 2001 and so on check for cancellation and log the current row, so a
            ' long scan can be stopped between rows.
            If _startIndex Mod 1000 = 1 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_startIndex))
            End If

            If FilterEvaluator.CanShowRow(_startIndex, True) Then
                _rowCount = CellClassifier.ClassifyRowGroup(_startIndex, _breakParms, _factors, _dataGrid)
                If _rowCount = _columnCount Or _rowCount = _selectedIndex Then
                    _pageNumber = CellClassifier.ClassifyRowGroup(_startIndex, _secondBreakParameter, _secondFactors, _secondDataGrid)
                    If _pageNumber = _displayOrder Or _pageNumber = _groupCount Then
                        _referenceValue.Row = _startIndex
                        LookValue = ProcDataHelpers.GetSheetValue(_referenceValue)
                        If LookValue > MaxLook Then
                            MaxLook = CDbl(LookValue)
                        End If
                    End If
                End If
            End If
        Next

        'Load the responses of both groups
        For _startIndex = 1 To _rulerCount
            If _startIndex Mod 1000 = 1 Then
                ChartHelpers.PollForCancel()
                StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_startIndex))
            End If

            If FilterEvaluator.CanShowRow(_startIndex, True) Then
                _rowCount = CellClassifier.ClassifyRowGroup(_startIndex, _breakParms, _factors, _dataGrid)
                _pageNumber = CellClassifier.ClassifyRowGroup(_startIndex, _secondBreakParameter, _secondFactors, _secondDataGrid)

                'Group 1
                If _rowCount = _columnCount AndAlso (_pageNumber = _displayOrder Or _pageNumber = _groupCount) Then
                    ' Score 0 for _displayOrder and 1 for _groupCount, so the sums in Mean count
                    ' the ones.
                    If _pageNumber = _displayOrder Then
                        _rawPayload = 0
                    Else
                        _rawPayload = 1
                    End If
                    _referenceValue.Row = _startIndex
                    LookValue = ProcDataHelpers.GetSheetValue(_referenceValue)

                    ' With _lineWidth 1 a row is stored Freq times; otherwise once.
                    If _lineWidth = 1 Then
                        _defaultValue.Row = _startIndex
                        FreqValue = ProcDataHelpers.GetSheetValue(_defaultValue)
                        ' A weight below 1, or the -1.7E+308 value the code uses throughout to
                        ' mark a missing entry, is replaced by 1, so every loaded row counts at
                        ' least once.
                        If FreqValue < 1 Or FreqValue = -1.7E+308 Then
                            FreqValue = 1
                        End If
                        Freq = CInt(PowerPlotHelper.RoundHalfAway(FreqValue))

                        ' Only looks from 1 to _fontSize load, and only when some row reached
                        ' _fontSize; e.g. with _fontSize 2 and MaxLook 3, looks 1 and 2 load, but
                        ' with MaxLook 1 nothing does.
                        If 1 <= LookValue And LookValue <= _fontSize And _fontSize <= MaxLook Then
                            ' OldN marks where the new copies start: the arrays grow to the new N
                            ' and the Freq slots after OldN are filled, labelled by position
                            ' rather than row number.
                            OldN = CInt(_looks(_fontSize).M1.N)
                            _looks(_fontSize).M1.N += Freq
                            ReDim Preserve _looks(_fontSize).X1(CInt(_looks(_fontSize).M1.N))
                            ReDim Preserve _looks(_fontSize).Look1(CInt(_looks(_fontSize).M1.N))
                            ReDim Preserve _lineLabels(CInt(_looks(_fontSize).M1.N))
                            For Idx = OldN + 1 To CInt(_looks(_fontSize).M1.N)
                                _looks(_fontSize).X1(Idx) = CDbl(_rawPayload)
                                _lineLabels(Idx) = CStr(Idx)
                                _looks(_fontSize).Look1(Idx) = CInt(LookValue)
                            Next
                            ' Mean holds the running count of ones until it is divided by N after
                            ' the loop.
                            _looks(_fontSize).M1.Mean += _rawPayload * Freq
                        End If

                    ElseIf 1 <= LookValue And LookValue <= _fontSize And _fontSize <= MaxLook Then
                        ' Unweighted rows go straight into slot N, labelled with their row number.
                        _looks(_fontSize).M1.N += 1
                        _looks(_fontSize).X1(CInt(_looks(_fontSize).M1.N)) = CDbl(_rawPayload)
                        _lineLabels(CInt(_looks(_fontSize).M1.N)) = CStr(_startIndex)
                        _looks(_fontSize).M1.Mean += _rawPayload
                        _looks(_fontSize).Look1(CInt(_looks(_fontSize).M1.N)) = CInt(LookValue)
                    End If
                End If

                'Group 2
                If _rowCount = _selectedIndex AndAlso (_pageNumber = _displayOrder Or _pageNumber = _groupCount) Then
                    If _pageNumber = _displayOrder Then
                        _rawPayload = 0
                    Else
                        _rawPayload = 1
                    End If
                    _referenceValue.Row = _startIndex
                    LookValue = ProcDataHelpers.GetSheetValue(_referenceValue)

                    If _lineWidth = 1 Then
                        _defaultValue.Row = _startIndex
                        FreqValue = ProcDataHelpers.GetSheetValue(_defaultValue)
                        If FreqValue < 1 Or FreqValue = -1.7E+308 Then
                            FreqValue = 1
                        End If
                        Freq = CInt(PowerPlotHelper.RoundHalfAway(FreqValue))

                        If 1 <= LookValue And _fontSize >= LookValue And _fontSize <= MaxLook Then
                            OldN = CInt(_looks(_fontSize).M2.N)
                            _looks(_fontSize).M2.N += Freq
                            ReDim Preserve _looks(_fontSize).X2(CInt(_looks(_fontSize).M2.N))
                            ReDim Preserve _looks(_fontSize).Look2(CInt(_looks(_fontSize).M2.N))
                            ReDim Preserve _lineTitles(CInt(_looks(_fontSize).M2.N))
                            For Idx = OldN + 1 To CInt(_looks(_fontSize).M2.N)
                                _looks(_fontSize).X2(Idx) = CDbl(_rawPayload)
                                _lineTitles(Idx) = CStr(Idx)
                                _looks(_fontSize).Look2(Idx) = CInt(LookValue)
                            Next
                            _looks(_fontSize).M2.Mean += _rawPayload * Freq
                        End If

                    ElseIf 1 <= LookValue And _fontSize >= LookValue And _fontSize <= MaxLook Then
                        _looks(_fontSize).M2.N += 1
                        _looks(_fontSize).X2(CInt(_looks(_fontSize).M2.N)) = CDbl(_rawPayload)
                        _lineTitles(CInt(_looks(_fontSize).M2.N)) = CStr(_startIndex)
                        _looks(_fontSize).M2.Mean += _rawPayload
                        _looks(_fontSize).Look2(CInt(_looks(_fontSize).M2.N)) = CInt(LookValue)
                    End If
                End If
            End If
        Next

        SumXX2 = 0
        SumXY2 = 0

        With _looks(_fontSize)

            ' Group size is copied into _looks(0) per look before Mean becomes a proportion.
            _looks(0).N1In(_fontSize) = .M1.N
            ' A single-row group gets zero spread and leaves its counts at 0, so it adds nothing
            ' to the test below; Mean stays the raw count.
            If .M1.N = 1 Then
                .M1.SumSquares = 0
                .M1.Var = 0
                .M1.StdDev = 0
                .M1.SE = 0
            ' With two or more rows, the counts of ones and zeros are taken and Mean becomes the
            ' proportion; e.g. 4 ones in 10 rows gives 4, 6 and 0.4, and StdDev is set to that
            ' proportion.
            ElseIf .M1.N >= 2 Then
                SumXX1 = .M1.Mean
                SumXY1 = .M1.N - SumXX1
                .M1.Mean = .M1.Mean / .M1.N
                .M1.StdDev = .M1.Mean
            Else
                .M1.StdDev = 0
                .M1.Var = 0
            End If

            _looks(0).N2In(_fontSize) = .M2.N
            If .M2.N = 1 Then
                .M2.SumSquares = 0
                .M2.Var = 0
                .M2.StdDev = 0
                .M2.SE = 0
            ElseIf .M2.N >= 2 Then
                SumXX2 = .M2.Mean
                SumXY2 = .M2.N - SumXX2
                .M2.Mean = .M2.Mean / .M2.N
                .M2.StdDev = .M2.Mean
            Else
                .M2.StdDev = -1.7E+308
                .M2.Var = -1.7E+308
            End If

            'Dif
            If .M1.N >= 1 And .M2.N >= 1 Then
                .Dif.Mean = .M1.Mean - .M2.Mean
                .Diff = .M1.Mean - .M2.Mean
            Else
                .Dif.Mean = -1.7E+308
                .Diff = -1.7E+308
            End If

            .Dif.Var = 0

            ' ZeroMethod 1 replaces each zero count with ZeroValue and 2 adds ZeroValue to all
            ' four counts; any other value leaves them as they are.
            Select Case MeanResults.ZeroMethod
                Case 1
                    If SumXX1 = 0 Then SumXX1 = MeanResults.ZeroValue
                    If SumXY1 = 0 Then SumXY1 = MeanResults.ZeroValue
                    If SumXX2 = 0 Then SumXX2 = MeanResults.ZeroValue
                    If SumXY2 = 0 Then SumXY2 = MeanResults.ZeroValue
                Case 2
                    SumXX1 = SumXX1 + MeanResults.ZeroValue
                    SumXY1 = SumXY1 + MeanResults.ZeroValue
                    SumXX2 = SumXX2 + MeanResults.ZeroValue
                    SumXY2 = SumXY2 + MeanResults.ZeroValue
            End Select

            ' N1 and N2 are rebuilt from the adjusted counts, so they can differ from M1.N and
            ' M2.N.
            N1 = SumXX1 + SumXY1
            N2 = SumXX2 + SumXY2
            N = N1 + N2
            x1 = SumXX1 + SumXX2
            x2 = SumXY1 + SumXY2
            ' pp is the pooled proportion of ones, pn1 and pn2 the group proportions, and CC half
            ' of 1/N1 plus 1/N2; e.g. 4 of 10 and 7 of 10 give pp 0.55, pn1 0.4, pn2 0.7 and CC
            ' 0.1.
            pp = (SumXX1 + SumXX2) / (N1 + N2)
            pn1 = SumXX1 / N1
            pn2 = SumXX2 / N2
            CC = 0.5 * (1 / N1 + 1 / N2)
            ' The pooled error uses pp for both groups; for the example, sqrt(0.2475/10 +
            ' 0.2475/10) is about 0.2225.
            StDvPoolProp = Math.Sqrt((pp * (1 - pp)) / N1 + (pp * (1 - pp)) / N2)

            ' The unpooled error uses each group's own proportion; for the example, sqrt(0.024 +
            ' 0.021) is about 0.2121.
            StDvPoolDiff = Math.Sqrt((pn1 * (1 - pn1)) / N1 + (pn2 * (1 - pn2)) / N2)

            ' CCType 1 computes Z without correction; VarEstType 0 picks the pooled error and any
            ' other value the unpooled one. Fewer than three in total, an empty group or an error
            ' that is not positive gives the missing marker. In the example, pooled Z is
            ' -0.3/0.2225, about -1.35, and unpooled is about -1.41.
            If MeanResults.CCType = 1 Then
                If MeanResults.VarEstType = 0 Then
                    If ((N1 + N2) < 3) Or (N1 < 1) Or (N2 < 1) Then
                        Z = -1.7E+308
                    Else
                        If (StDvPoolProp > 0) Then
                            Z = (pn1 - pn2) / StDvPoolProp
                        Else
                            Z = -1.7E+308
                        End If
                    End If
                Else
                    If ((N1 + N2) < 3) Or (N1 < 1) Or (N2 < 1) Then
                        Z = -1.7E+308
                    Else
                        If (StDvPoolDiff > 0) Then
                            Z = (pn1 - pn2) / StDvPoolDiff
                        Else
                            Z = -1.7E+308
                        End If
                    End If
                End If
            Else
                ' Other CCType values apply CC: AltHypoBasic 2 subtracts it, 1 adds it, and any
                ' other value moves the difference toward zero, so in the example -0.3 becomes
                ' -0.2 and pooled Z is about -0.90.
                If MeanResults.VarEstType = 0 Then
                    If ((N1 + N2) < 3) Or (N1 < 1) Or (N2 < 1) Then
                        Z = -1.7E+308
                    Else
                        If (StDvPoolProp > 0) Then
                            Select Case MeanResults.AltHypoBasic
                                Case 2
                                    Z = (pn1 - pn2 - CC) / StDvPoolProp
                                Case 1
                                    Z = (pn1 - pn2 + CC) / StDvPoolProp
                                Case Else
                                    If (pn1 - pn2) < 0 Then
                                        Z = (pn1 - pn2 + CC) / StDvPoolProp
                                    Else
                                        Z = (pn1 - pn2 - CC) / StDvPoolProp
                                    End If
                            End Select
                        Else
                            Z = -1.7E+308
                        End If
                    End If
                Else
                    If ((N1 + N2) < 3) Or (N1 < 1) Or (N2 < 1) Then
                        Z = -1.7E+308
                    Else
                        If (StDvPoolDiff > 0) Then
                            Select Case MeanResults.AltHypoBasic
                                Case 2
                                    Z = (pn1 - pn2 - CC) / StDvPoolDiff
                                Case 1
                                    Z = (pn1 - pn2 + CC) / StDvPoolDiff
                                Case Else
                                    If (pn1 - pn2) < 0 Then
                                        Z = (pn1 - pn2 + CC) / StDvPoolDiff
                                    Else
                                        Z = (pn1 - pn2 - CC) / StDvPoolDiff
                                    End If
                            End Select
                        Else
                            Z = -1.7E+308
                        End If
                    End If
                End If
            End If

            ' The reported error of the difference follows the same VarEstType choice as Z, and
            ' its square becomes Dif.Var.
            If MeanResults.VarEstType = 0 Then
                .SDdiff = StDvPoolProp
            Else
                .SDdiff = StDvPoolDiff
            End If
            .Dif.StdDev = .SDdiff
            .Dif.Var = .SDdiff * .SDdiff
            .SDdiff = .Dif.StdDev

            ' Z keeps the missing marker when no test could be formed.
            .Z = Z

        End With

    End Sub

#End Region

End Class
End Namespace
