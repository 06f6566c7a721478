' Scores every section and writes the result to the report through AutoReportModule. RunAnalysis
' first counts the sections flagged active and reports them. It then scores each inactive one by
' its unexplained fraction and an F-distribution tail probability, and remembers the
' highest-efficiency section whose residual stays under MaxAllowedDeficit. In ReportMode 1 it
' writes one row per section and then a footer. Otherwise it writes one summary row.
' BuildActiveIndex builds a compact map of active sections and then calls the coefficient and
' design-matrix builders.
Namespace Reporting
Partial Friend NotInheritable Class BeliefPropagator

    ''' <summary>
    ''' Slots 1 to 6 are read and then overwritten by the summary path, so it must already hold at
    ''' least seven elements.
    ''' </summary>
    Dim ResultValues As Object()
    Dim OutputRow As Object()

    Private Sub RunAnalysis()
        Dim RNBL, NCBL As Integer

        ' When output is off, nothing is written and the best-candidate fields keep their old
        ' values.
        If OutputEnabled = 0 Then
            Exit Sub
        End If

        ' Mode 1 resets the row count and header flag so the header is written once for this run;
        ' the other mode keeps both counters across calls.
        If ReportMode = 1 Then
            RNBL = 95
            NCBL = 7
            AutoReportModule.WriteSectionList(RNBL, NCBL, SectionCategory, Sections)
            RecordCount = 0
            HeaderWritten = 0
        Else
            NCBL = 96
            RNBL = 18
            AutoReportModule.WriteSectionList(NCBL, RNBL, SectionCategory, Sections)
        End If

        BestVariableNo = 0
        BestSection = 0
        BestEfficiencyValue = 0
        MinimumCost = 1.0E+30
        ActiveCount = 0

        ' Active sections are counted first because ActiveCount reduces the degrees of freedom
        ' used in the inactive loop below.
        For SectionIndex = 1 To SectionCount
            If _activeFlags(SectionIndex) = 1 Then
                ActiveCount = ActiveCount + 1
            End If
        Next SectionIndex

        If ActiveCount <> 0 Then
            For SectionIndex = 1 To SectionCount
                If _activeFlags(SectionIndex) = 1 Then
                    ' The row reads the shared Fraction, Efficiency, Residual and Slack fields as
                    ' they stand after this call returns.
                    ComputeActiveStatistics()
                    If ReportMode = 1 Then
                        If HeaderWritten = 0 Then
                            BuildReport2()
                            HeaderWritten = 1
                        End If
                        RecordCount = RecordCount + 1
                        AutoReportModule.AppendValues(_messages(23), 0, SectionNames(SectionIndex), 0,
                            ListSamples.FormatNumberValue(Fraction * 100, StringTable.ReadString(933700)), Zero,
                            ListSamples.FormatNumberValue(Efficiency, StringTable.ReadString(933700)), Zero,
                            ListSamples.FormatNumberValue(Residual, StringTable.ReadString(917582)), Zero,
                            ListSamples.FormatNumberValue(Slack, StringTable.ReadString(917582)), Zero,
                            ExchangerType, "", 0)
                    End If
                End If
            Next SectionIndex
        End If

        For SectionIndex = 1 To SectionCount
            If _activeFlags(SectionIndex) = 0 Then
                ' Looks up the diagonal cell (SectionIndex, SectionIndex) of the triangular
                ' storage.
                MatrixPrintHelpers.MapTriangularIndex(SectionIndex, (SectionIndex), RowIndex2, ColumnIndex)
                ' Ratio stays 1, giving Fraction 0, when the capacity is below ChartScale. For
                ' example, flow 0.6 over capacity 0.8 gives Ratio 0.75.
                Ratio = 1
                If CapacityMatrix(RowIndex2, ColumnIndex) >= GlobalSettings.ChartScale Then
                    Ratio = FlowMatrix(RowIndex2, ColumnIndex) / CapacityMatrix(RowIndex2, ColumnIndex)
                    ' The adjustment is applied once, to _innerIndex only, and then cleared. For
                    ' example, cost 2 with Ratio 0.75 becomes 2.667.
                    If AdjustmentPending = 1 AndAlso SectionIndex = _innerIndex Then
                        AdjustedCost = AdjustedCost / Ratio
                        AdjustmentPending = 0
                    End If
                End If
                Fraction = 1 - Ratio
                ' Denominator degrees of freedom times Fraction. With ElementCounts(0)=50,
                ' SelectedCount=3 and ActiveCount=2, the degrees of freedom are 44, so Fraction
                ' 0.25 gives 11; a negative count clamps to 0.
                AvailableEnergy = Fraction * (ElementCounts(0) - SelectedCount - ActiveCount - 1)
                If AvailableEnergy < 0 Then
                    AvailableEnergy = 0
                End If
                ' Continuing the example, Throughput is 0.75*3=2.25.
                Throughput = Ratio * SelectedCount
                Slack = 0
                ' Slack is the share of demand not covered by capacity. It is floored at 0 here
                ' and capped at 1 further down.
                If Demand(SectionIndex) > GlobalSettings.ChartScale Then
                    Slack = (Demand(SectionIndex) - CapacityMatrix(RowIndex2, ColumnIndex)) / Demand(SectionIndex)
                    If Slack < 0 Then
                        Slack = 0
                    End If
                End If
                If Throughput >= GlobalSettings.ChartScale Then
                    ' For the example, Efficiency is 11/2.25≈4.89, and Residual is the upper tail
                    ' of F(3, 44) at 4.89.
                    Efficiency = AvailableEnergy / Throughput
                    Residual = 1 - DistributionFunctions.FDistributionCdf(Efficiency, SelectedCount, ElementCounts(0) - SelectedCount - ActiveCount - 1)
                Else
                    ' A near-zero throughput scores 999 with residual 0. It therefore wins
                    ' whenever MaxAllowedDeficit is positive and no earlier section already
                    ' reached 999.
                    Efficiency = 999
                    Residual = 0
                End If
                ' The comparison is strict, so a tie keeps the earlier section. Because the
                ' running best starts at 0, a section needs positive efficiency to be chosen.
                If Residual < MaxAllowedDeficit AndAlso Efficiency > BestEfficiencyValue Then
                    BestEfficiencyValue = Efficiency
                    BestVariableNo = Factors(SectionIndex).Var.VarNo
                    BestFraction = Fraction
                    BestEfficiency = Efficiency
                    BestResidual = Residual
                End If

                If Slack > 1 Then
                    Slack = 1
                End If

                If ReportMode = 1 Then
                    If HeaderWritten = 0 Then
                        BuildReport2()
                        HeaderWritten = 1
                    End If
                    RecordCount = RecordCount + 1
                    AutoReportModule.AppendValues(_messages(24), 0, SectionNames(SectionIndex), 0,
                        ListSamples.FormatNumberValue(Fraction * 100, StringTable.ReadString(933700)), Zero,
                        ListSamples.FormatNumberValue(Efficiency, StringTable.ReadString(933700)), Zero,
                        ListSamples.FormatNumberValue(Residual, StringTable.ReadString(917582)), Zero,
                        ListSamples.FormatNumberValue(Slack, StringTable.ReadString(917582)), Zero,
                        ExchangerType, "", 0)
                End If
            End If

        Next SectionIndex

        If ReportMode = 1 Then
            ' The footer shows the cost after any one-time adjustment.
            AutoReportModule.AddBottomInfo1Parts(_messages(25) & StringTable.ReadString(566560) & ListSamples.FormatNumberValue(AdjustedCost, StringTable.ReadString(917582)), 0, ExchangerType, 0)

            If OutputEnabled <> 0 Then
                ' The title names SelectedSection and its active/inactive message only when both
                ' detail settings are positive.
                If DetailLevel > 0 And WriteDetail > 0 Then
                    SectionTitle = SectionNames(SelectedSection)
                    If _activeFlags(SelectedSection) <> 0 Then
                        SectionTitle = SectionTitle & StringTable.ReadString(50523) & _messages(26)
                    Else
                        SectionTitle = SectionTitle & StringTable.ReadString(50523) & _messages(27)
                    End If
                Else
                    SectionTitle = _messages(28)
                End If
                AutoReportModule.AddFooterText(_messages(29) & StringTable.ReadString(50523) & SectionTitle, 0, ExchangerType, 0)
                SectionTitle = ""
            End If
        Else
            If HeaderWritten = 0 Then
                BuildReport2()
                HeaderWritten = 1
            End If
            ' Holds indices 0 to 7; slot 0 is not used.
            OutputRow = New Object(7) {}
            OutputRow(1) = DetailLevel

            ' With no selected section, slots 3 to 6 stay Nothing.
            If SelectedSection = 0 Then
                OutputRow(2) = _messages(28)
            Else
                OutputRow(3) = SectionNames(SelectedSection)
                If _activeFlags(SelectedSection) = 0 Then
                    OutputRow(2) = _messages(27)
                    ' These values are read before being overwritten below, so the row shows the
                    ' figures stored by the previous call.
                    OutputRow(4) = ResultValues(1)
                    OutputRow(5) = ResultValues(2)
                    OutputRow(6) = ResultValues(3)
                Else
                    OutputRow(2) = _messages(26)
                    OutputRow(4) = ResultValues(4)
                    OutputRow(5) = ResultValues(5)
                    OutputRow(6) = ResultValues(6)
                End If
            End If
            ' Stores this run's figures for the next summary row.
            ResultValues(1) = Percentage * 100
            ResultValues(2) = Temperature
            ResultValues(3) = SecondaryLoad
            ResultValues(4) = BestFraction * 100
            ResultValues(5) = BestEfficiency
            ResultValues(6) = BestResidual
            OutputRow(7) = AdjustedCost
            AutoReportModule.AppendValues(OutputRow(1), Zero, OutputRow(2), 0, OutputRow(3), 0,
                ListSamples.FormatNumberValue(OutputRow(4), StringTable.ReadString(933700)), Zero,
                ListSamples.FormatNumberValue(OutputRow(5), StringTable.ReadString(933700)), Zero,
                ListSamples.FormatNumberValue(OutputRow(6), StringTable.ReadString(917582)), Zero,
                ListSamples.FormatNumberValue(OutputRow(7), StringTable.ReadString(917582)), Zero,
                ExchangerType, "", 0)
            RecordCount = RecordCount + 1
        End If

    End Sub
    ''' <summary>
    ''' Fills _indexMap(1..ActiveCount) with active section numbers, e.g. flags set at sections 2
    ''' and 5 give map entries 2 and 5. It then builds coefficients and the design matrix only if at
    ''' least one section is active.
    ''' </summary>
    Private Sub BuildActiveIndex()
        ActiveCount = 0
        ' ReDim without Preserve clears the old map and sizes it to SectionCount+1 elements.
        ReDim _indexMap(SectionCount)

        For SectionIndex = 1 To SectionCount
            If _activeFlags(SectionIndex) = 1 Then
                ActiveCount = ActiveCount + 1
                _indexMap(ActiveCount) = SectionIndex
            End If
        Next SectionIndex

        If ActiveCount >= 1 Then
            ComputeCoefficients()
            BuildDesignMatrix()
            If Len(_headerText) > 0 Then
                Exit Sub
            End If
        End If

    End Sub
End Class
End Namespace
