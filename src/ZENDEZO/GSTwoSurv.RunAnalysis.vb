' Computes, for one interim look, an event rate in each of two row groups and a z statistic
' comparing them. Rows that pass the filter are classified by two break definitions. Rows in the
' chosen group at the control or treatment level are collected into per-group arrays of start
' time, end time and a 0/1 indicator, but only when the start is before the look time. A second
' pass censors each interval at the look time, sums exposure and indicators, and derives
' Poisson-style rates and variances. Results are stored in _looks(_analysisIndex) and
' _eventsA/_eventsB; later stages replace the simple z with a weighted log-rank value.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv

'Variables that span more than one module
' ********************************************************************************************************


Private Sub RunAnalysis()
   Dim I, N1, N2, K1, K2, K1Count, K2Count As Integer
   Dim ActTotal, TimeSum, MeanRate, Q, Q1, Z, Z1, SD1, SD2 As Double

   With PanelForm
      StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(306785))
   End With

   ' Column A supplies each row's start time and column B its end time, and both are read as
   ' numbers.
   _rowValueA.VarNo = _factorsPrimary(1).Var.VarNo
   _rowValueA.InternalType = Enums._InternalType.Numeric

   _rowValueB.VarNo = _factorsSecondary(1).Var.VarNo
   _rowValueB.InternalType = Enums._InternalType.Numeric

   _factorValue.VarNo = _factorsMain(_factorIndex).Var.VarNo

   'Make the variable arguments into strings
   _codeA = ProcDataHelpers.GetVarDisplayName(_factorsMain(_factorIndex), VariableLabelSetting, 0)
   ReportPrefix = ProcDataHelpers.GetVarDisplayName(_factorsPrimary(1), VariableLabelSetting, 0)
   ReportSuffix = ProcDataHelpers.GetVarDisplayName(_factorsSecondary(1), VariableLabelSetting, 0)

   ' The arrays are sized to the row count so that any number of qualifying rows fits; index 0
   ' stays unused because filling starts at 1.
   ReDim _looks(_analysisIndex).X1(_lastRowIndex), _looks(_analysisIndex).X2(_lastRowIndex)
   ReDim _looks(_analysisIndex).X1Start(_lastRowIndex), _looks(_analysisIndex).X2Start(_lastRowIndex), _looks(_analysisIndex).X1End(_lastRowIndex), _looks(_analysisIndex).X2End(_lastRowIndex)
   ReDim _looks(_analysisIndex).Look1(_lastRowIndex), _looks(_analysisIndex).Look2(_lastRowIndex)
   ReDim _labelsA(_lastRowIndex), _labelsB(_lastRowIndex)

   ' M1.N and M2.N serve as fill counters in the row loop, so they must start at zero before it.
   MultiGroupAnalysis.ResetMean(_looks(_analysisIndex).M1)
   MultiGroupAnalysis.ResetMean(_looks(_analysisIndex).M2)
   MultiGroupAnalysis.ResetTwoMeansTTest(_looks(_analysisIndex).TT)
   _headerA = ProcDataHelpers.GetVarDisplayName(_factorsMain(_factorIndex), VariableLabelSetting, 0)
   _footerA = CellClassifier.FormatFactorLabel(_groupLevelA, BreakParams, _factors, _factorCodes, VariableLabelSetting, _flagCode, False)
   _footerB = CellClassifier.FormatFactorLabel(_groupIndexB, BreakParams, _factors, _factorCodes, VariableLabelSetting, _flagCode, False)
   _reportA = _headerA & StringTable.ReadString(950758) & _footerA
   _reportB = _headerA & StringTable.ReadString(950758) & _footerB

   ' filling in Look type X1 and X2 for each row
   For _currentRow = 1 To _lastRowIndex
      ' This fires on rows 1, 1001, 2001 and so on, checking for cancellation and reporting
      ' progress.
      If _currentRow Mod 1000 = 1 Then
         ChartHelpers.PollForCancel()
         StyleMapper.AppendLine(PanelForm.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_currentRow))
      End If
      If FilterEvaluator.CanShowRow(_currentRow, True) Then
         ' _groupIndexA is the row's cell under the main break, and _levelA is its cell under the
         ' second break, which is compared with the control and treatment levels.
         _groupIndexA = CellClassifier.ClassifyRowGroup(_currentRow, BreakParams, _factors, _factorCodes)
         _levelA = CellClassifier.ClassifyRowGroup(_currentRow, _breakParmsB, _factorsB, _factorCodesB)
         If _groupIndexA = _groupLevelA And (_levelA = _controlLevel Or _levelA = _treatmentLevel) Then
            _rowValueA.Row = _currentRow
            _rowValueB.Row = _currentRow
            ' Control rows carry 0 and treatment rows carry 1, so summing these indicators later
            ' gives the event count.
            If _levelA = _controlLevel Then
               _indicatorA = 0
            Else
               _indicatorA = 1
            End If

            _lowerValue = ProcDataHelpers.GetSheetValue(_rowValueA)
            _upperValue = ProcDataHelpers.GetSheetValue(_rowValueB)
            If _rowValueA.IsMissing = False Then
               ' Rows whose start is not before this look's observed time are not yet at risk and
               ' are skipped.
               If _lowerValue < _observedTimes(_analysisIndex) Then
                  _looks(_analysisIndex).M1.N = _looks(_analysisIndex).M1.N + 1
                  _looks(_analysisIndex).X1(CInt(_looks(_analysisIndex).M1.N)) = _indicatorA
                  _looks(_analysisIndex).X1Start(CInt(_looks(_analysisIndex).M1.N)) = _lowerValue
                  _looks(_analysisIndex).X1End(CInt(_looks(_analysisIndex).M1.N)) = _upperValue
                  _labelsA(CInt(_looks(_analysisIndex).M1.N)) = CStr(_currentRow)
                  ' Here Mean only accumulates the indicator sum; it is overwritten with the rate
                  ' after the totals pass.
                  _looks(_analysisIndex).M1.Mean = _looks(_analysisIndex).M1.Mean + _indicatorA
               End If
            End If
         End If
         ' This is a separate test, not an ElseIf, so when _groupLevelA equals _groupIndexB a row
         ' is added to both groups.
         If _groupIndexA = _groupIndexB And (_levelA = _controlLevel Or _levelA = _treatmentLevel) Then
            _rowValueA.Row = _currentRow
            _rowValueB.Row = _currentRow
            If _levelA = _controlLevel Then
               _indicatorA = 0
            Else
               _indicatorA = 1
            End If

            _lowerValue = ProcDataHelpers.GetSheetValue(_rowValueA)
            _upperValue = ProcDataHelpers.GetSheetValue(_rowValueB)
            If _rowValueA.IsMissing = False Then
               If _lowerValue < _observedTimes(_analysisIndex) Then
                  _looks(_analysisIndex).M2.N = _looks(_analysisIndex).M2.N + 1
                  _looks(_analysisIndex).X2(CInt(_looks(_analysisIndex).M2.N)) = _indicatorA
                  _looks(_analysisIndex).X2Start(CInt(_looks(_analysisIndex).M2.N)) = _lowerValue
                  _looks(_analysisIndex).X2End(CInt(_looks(_analysisIndex).M2.N)) = _upperValue
                  _labelsB(CInt(_looks(_analysisIndex).M2.N)) = CStr(_currentRow)
                  _looks(_analysisIndex).M2.Mean = _looks(_analysisIndex).M2.Mean + _indicatorA

               End If
            End If
         End If
      End If
   Next _currentRow

   Z1 = _observedTimes(_analysisIndex)
   With _looks(_analysisIndex)
      ' totals for group 1
      For I = 1 To .M1.N
         ' An end equal to the -1.7E+308 marker gets a duration past MaxTime plus the look time,
         ' which forces censoring at the look.
         If .X1End(I) = -1.7E+308 Then
            Q = MaxTime + 100 + Z1
         Else
            Q = .X1End(I) - .X1Start(I)
         End If
         If .X1Start(I) < Z1 Then
            N1 = N1 + 1
            ' Example with Z1 = 10: start 4 and end 8 give Q = 4, and 4 + 4 < 10, so exposure is 4
            ' and the indicator counts; start 4 and end 12 give Q = 8, not below 10, so exposure
            ' is 6 and no event is counted.
            If (.X1Start(I) + Q < Z1) Then
               ActTotal += Q
               K1 = K1 + .X1(I)
            Else
               ActTotal += Z1 - .X1Start(I)
               K1 = K1 + 0
            End If
         End If
      Next I
      ' N is replaced with the count of rows starting before Z1, discarding the fill counter.
      .M1.N = N1
      .M1.EventCount = K1

      ' totals for group 2
      For I = 1 To .M2.N
         If .X2End(I) = -1.7E+308 Then
            Q = MaxTime + 100 + Z1
         Else
            Q = .X2End(I) - .X2Start(I)
         End If
         If .X2Start(I) < Z1 Then
            N2 = N2 + 1
            If (.X2Start(I) + Q < Z1) Then
               TimeSum += Q
               K2 = K2 + .X2(I)
            Else
               TimeSum += Z1 - .X2Start(I)
               K2 = K2 + 0
            End If
         End If
      Next I
      .M2.N = N2
      .M2.EventCount = K2

      ' The rate is events per unit of exposure and its variance is K/T²; for example, K1 = 3 and
      ' ActTotal = 60 give a rate of 0.05 and a variance of about 0.000833.
      If ActTotal > 0 Then
         MeanRate = K1 / ActTotal
         SD1 = (K1) / (ActTotal * ActTotal)
      Else
         ' Zero exposure leaves the rate as the -1.7E+308 marker and SD1 at 0.
         MeanRate = -1.7E+308
      End If
      If TimeSum > 0 Then
         Q1 = K2 / TimeSum
         SD2 = (K2) / (TimeSum * TimeSum)
      Else
         Q1 = -1.7E+308
      End If

      ' statistics for the parameters
      _eventsA(_analysisIndex) = K1
      _eventsB(_analysisIndex) = K2
      ' Z needs both variances to be positive, so a group with zero events also yields the marker.
      If SD1 > 0 And SD2 > 0 Then
         Z = (MeanRate - Q1) / Sqrt(SD1 + SD2)
      Else
         Z = -1.7E+308
      End If
      .M1.Mean = MeanRate

      If SD1 > 0 Then
         ' StdDev is given the rate value, while Var holds K/T².
         .M1.StdDev = .M1.Mean
         .M1.Var = SD1
      Else
         .M1.StdDev = -1.7E+308
         .M1.Var = -1.7E+308
      End If

      .M2.Mean = Q1

      If SD2 > 0 Then
         .M2.StdDev = .M2.Mean
         .M2.Var = SD2
      Else
         .M2.StdDev = -1.7E+308
         .M2.Var = -1.7E+308
      End If
      If SD1 > 0 And SD2 > 0 Then
         .SDdiff = Sqrt(SD1 + SD2)
         .Dif.StdDev = Sqrt(SD1 + SD2)
         .Dif.Var = SD1 + SD2
      Else
         .SDdiff = -1.7E+308
         .Dif.StdDev = -1.7E+308
         .Dif.Var = -1.7E+308
      End If

      ' The difference is computed only when both rates hold real values; otherwise the marker
      ' carries through.
      If .M1.Mean <> -1.7E+308 And .M2.Mean <> -1.7E+308 Then
         .Dif.Mean = .M1.Mean - .M2.Mean
         .Diff = .M1.Mean - .M2.Mean
      Else
         .Dif.Mean = -1.7E+308
         .Diff = -1.7E+308
      End If
      ' Stage 0 keeps the rate-difference z, while later stages pass the censored arrays to
      ' ComputeWeightedLogRank along with the observed-time table, alpha and power.
      If _stageIndex = 0 Then
         .Z = Z
      Else
         .Z = PlotFrameLayout.ComputeWeightedLogRank(1, CInt(.M1.N), CInt(.M2.N), .X1Start, .X2Start, .X1End, .X2End, .X1, .X2, _analysisIndex, _observedTimes, .InfoPropsActTime, MaxTime, _stageIndex, _alpha, _power, K1Count, K2Count)
      End If
   End With

End Sub

End Class
End Namespace
