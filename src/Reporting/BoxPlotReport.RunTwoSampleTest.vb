' Both methods collect numeric values from the rows that pass the filter into two parallel groups
' for a two-sample comparison. RunTwoSampleTest reads two different variables from every row.
' BuildSummary reads one variable and splits the rows into two groups using the code
' CellClassifier assigns to each row. Both fill the shared Values1/Values2, Names1/Names2,
' Group1Stats/Group2Stats fields and labels, and leave Mean holding a running sum when they
' return.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class BoxPlotReport

    ''' <summary>
    ''' Passed to CellClassifier both for formatting the group labels and for classifying each row.
    ''' </summary>
    Private FactorValues As Object(,)

 Private Sub RunTwoSampleTest()

    StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, Messages(89))

'Get VarNos and Internal Types
    VarValue.VarNo = FactorList(FactorIndex).Var.VarNo
    VarSecond.VarNo = FactorList(FactorIndex2).Var.VarNo
    VarValue.InternalType = _InternalType.Numeric
    VarSecond.InternalType = _InternalType.Numeric

'Initialize Factor names
    Header2 = ProcDataHelpers.GetVarDisplayName(FactorList(FactorIndex), Counter2, 0)
    Header3 = ProcDataHelpers.GetVarDisplayName(FactorList(FactorIndex2), Counter2, 0)

    Group1Label = Header2
    Group2Label = Header3
    ' In VB, New Double(n) creates n+1 elements. Because N is incremented before each store, index
    ' 0 stays unused and values fill slots 1..N. The number of kept values per group must not
    ' exceed ObservationCount.
    Values1 = New Double(ObservationCount) {}
    Values2 = New Double(ObservationCount) {}
    Names1 = New String(ObservationCount) {}
    Names2 = New String(ObservationCount) {}
    '' Initialize
    MultiGroupAnalysis.ResetMean(Group1Stats)
    MultiGroupAnalysis.ResetMean(Group2Stats)
    MultiGroupAnalysis.ResetTwoMeansTTest(TTestResult)

'Loop through data
    For RowIndex = StartRow To EndRow

        'write to status bar very 1000 rows
        If (RowIndex Mod 1000 = 0) Then
            ' This runs on rows that are multiples of 1000, such as 1000 and 2000, to check for
            ' cancellation and log progress.
            ChartHelpers.PollForCancel()
            StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, StringTable.ReadString(570508) & RowIndex)
        End If

        If FilterEvaluator.CanShowRow(RowIndex, True) Then

            VarValue.Row = RowIndex

            TempValue = ProcDataHelpers.GetSheetValue(VarValue)

            ' Missing values are skipped independently for each variable, so the two groups can
            ' end with different N.
            If Not VarValue.IsMissing Then
                Group1Stats.N += 1
                Values1(Group1Stats.N) = TempValue
                Names1(Group1Stats.N) = CStr(RowIndex)
                ' Mean holds the sum here, not the average. For example, values 2 and 4 give N=2
                ' and Mean=6.
                Group1Stats.Mean += TempValue
            End If

            VarSecond.Row = RowIndex

            TempValue = ProcDataHelpers.GetSheetValue(VarSecond)

            If Not VarSecond.IsMissing Then
                Group2Stats.N += 1
                Values2(Group2Stats.N) = TempValue
                Names2(Group2Stats.N) = CStr(RowIndex)
                Group2Stats.Mean += TempValue
            End If

        End If
    Next

End Sub

 Private Sub BuildSummary()

    StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, Messages(3))

'Get VarNos and Internal Types
    VarValue.VarNo = FactorList(FactorIndex).Var.VarNo
    VarValue.InternalType = _InternalType.Numeric

'Initialize Factor names
    ResultText = ProcDataHelpers.GetVarDisplayName(FactorList(FactorIndex), Counter2, 0)

    Values1 = New Double(ObservationCount) {}
    Values2 = New Double(ObservationCount) {}
    Names1 = New String(ObservationCount) {}
    Names2 = New String(ObservationCount) {}
    '' Initialize
    MultiGroupAnalysis.ResetMean(Group1Stats)
    MultiGroupAnalysis.ResetMean(Group2Stats)
    MultiGroupAnalysis.ResetTwoMeansTTest(TTestResult)

'Loop through data

    Header1 = ProcDataHelpers.GetVarDisplayName(FactorList(FactorIndex), Counter2, 0)
    ' This turns each group code into display text, which is then combined with the variable name
    ' to form the group labels.
    Header2 = CellClassifier.FormatFactorLabel(GroupOneCode, BreakParms, Factors, FactorValues, Counter2, WriteFlag, False)
    Header3 = CellClassifier.FormatFactorLabel(GroupTwoCode, BreakParms, Factors, FactorValues, Counter2, WriteFlag, False)
    Group1Label = Header1 & StringTable.ReadString(950758) & Header2
    Group2Label = Header1 & StringTable.ReadString(950758) & Header3

For RowIndex = StartRow To EndRow

        'write to status bar very 1000 rows
        If (RowIndex Mod 1000 = 0) Then
            ChartHelpers.PollForCancel()
            StyleMapper.AppendLine(ReportPanel.RichTextBox_Notes, StringTable.ReadString(570508) & RowIndex)
        End If

        If FilterEvaluator.CanShowRow(RowIndex, True) Then

        ' Rows whose code matches neither GroupOneCode nor GroupTwoCode are ignored. The two
        ' checks below are separate Ifs, so equal codes would put a row in both groups.
        RowStatus = CellClassifier.ClassifyRowGroup(RowIndex, BreakParms, Factors, FactorValues)

        If RowStatus = GroupOneCode Then

            VarValue.Row = RowIndex

            TempValue = ProcDataHelpers.GetSheetValue(VarValue)

            If Not VarValue.IsMissing Then
                Group1Stats.N += 1
                Values1(Group1Stats.N) = TempValue
                Names1(Group1Stats.N) = CStr(RowIndex)
                Group1Stats.Mean += TempValue
            End If

        End If

        If RowStatus = GroupTwoCode Then

            ' The same variable is read for both groups; only the destination arrays and stats
            ' differ.
            VarValue.Row = RowIndex

            TempValue = ProcDataHelpers.GetSheetValue(VarValue)

            If Not VarValue.IsMissing Then
                Group2Stats.N += 1
                Values2(Group2Stats.N) = TempValue
                Names2(Group2Stats.N) = CStr(RowIndex)
                Group2Stats.Mean += TempValue
            End If

        End If

        End If
    Next

End Sub

End Class
End Namespace
