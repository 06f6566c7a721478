Namespace Reporting
Partial Friend NotInheritable Class BeliefPropagator

    ''' <summary>
    ''' The removal statistics of active section SectionIndex, the counterpart of the entry
    ''' statistics RunAnalysis computes for the inactive ones. The swept diagonals hold the
    ''' reciprocals of the residual sums, so the partial ratio is Capacity / Flow; Fraction is
    ''' 1 - Ratio, Efficiency the F to remove on SelectedCount and
    ''' ElementCounts(0) - SelectedCount - ActiveCount degrees of freedom (the section itself
    ''' counted out of the active ones), Residual its upper tail and Slack the share of the
    ''' section's own sum (Demand) that the others explain. The section just entered (_innerIndex,
    ''' AdjustmentPending) multiplies the overall ratio AdjustedCost by its Ratio, as a removal
    ''' divides it. The section with the smallest F whose tail passes MaxAllowedDeficit becomes
    ''' the removal candidate BestSection, with its Fraction, F and tail kept in Percentage,
    ''' Temperature and SecondaryLoad.
    ''' </summary>
    Private Sub ComputeActiveStatistics()
        Dim df As Double
        Dim ownSum As Double

        MatrixPrintHelpers.MapTriangularIndex(SectionIndex, (SectionIndex), RowIndex2, ColumnIndex)
        Ratio = 1
        If FlowMatrix(RowIndex2, ColumnIndex) >= GlobalSettings.ChartScale Then
            Ratio = CapacityMatrix(RowIndex2, ColumnIndex) / FlowMatrix(RowIndex2, ColumnIndex)
            If AdjustmentPending = 1 AndAlso SectionIndex = _innerIndex Then
                AdjustedCost = AdjustedCost * Ratio
                AdjustmentPending = 0
            End If
        End If
        Fraction = 1 - Ratio
        df = ElementCounts(0) - SelectedCount - ActiveCount
        Slack = 0
        If Demand(SectionIndex) > GlobalSettings.ChartScale And CapacityMatrix(RowIndex2, ColumnIndex) > GlobalSettings.ChartScale Then
            ownSum = 1 / CapacityMatrix(RowIndex2, ColumnIndex)
            Slack = (Demand(SectionIndex) - ownSum) / Demand(SectionIndex)
            If Slack < 0 Then Slack = 0
            If Slack > 1 Then Slack = 1
        End If
        If Ratio * SelectedCount >= GlobalSettings.ChartScale And df > 0 Then
            Efficiency = Fraction * df / (Ratio * SelectedCount)
            If Efficiency < 0 Then Efficiency = 0
            Residual = 1 - DistributionFunctions.FDistributionCdf(Efficiency, SelectedCount, df)
        Else
            Efficiency = 999
            Residual = 0
        End If
        If Residual > MaxAllowedDeficit AndAlso Efficiency < MinimumCost Then
            MinimumCost = Efficiency
            BestSection = Factors(SectionIndex).Var.VarNo
            Percentage = Fraction
            Temperature = Efficiency
            SecondaryLoad = Residual
        End If
    End Sub

    ''' <summary>
    ''' The group of the row just loaded: the index among GroupNames(1..GroupCount) of the group
    ''' variable's value (_selectedFactor), or 0 when it stands in none of them.
    ''' </summary>
    Private Sub AssignKnownGroup()
        Dim value As String = Trim(CStr(_selectedFactor))
        GroupIndex = 0
        For g As Integer = 1 To GroupCount
            If Trim(GroupNames(g)) = value Then
                GroupIndex = g
                Exit For
            End If
        Next g
    End Sub

    ''' <summary>
    ''' The header row (row 1) of the grid FillResultGrid fills below it: the variables of the
    ''' matrix tables (1, 2, 9), the canonical dimensions by number (3, 4, 5, 10), the groups
    ''' (7, 8, 12) and the groups followed by the overall column under the total label FillResultGrid
    ''' gives its total row (6, 11).
    ''' </summary>
    Private Sub PrepareResultGrid()
        For c As Integer = 1 To _columnCount
            Select Case TypeCode
                Case 1, 2, 9
                    _cellValues(1, c) = SectionNames(_columnMap(c))
                Case 3, 4, 5, 10
                    _cellValues(1, c) = CStr(c)
                Case 6, 11
                    If c < _columnCount Then
                        _cellValues(1, c) = GroupNames(_columnMap(c))
                    Else
                        _cellValues(1, c) = _messages(44)
                    End If
                Case 7, 8, 12
                    _cellValues(1, c) = GroupNames(_columnMap(c))
            End Select
        Next c
    End Sub

    ''' <summary>The section written when its panel flag (_hasSelection) is set.</summary>
    Private Sub WriteSelection()
        ' Stand-in: the first commit holds no part of this section and nothing beside its caller says what it writes.
        Throw New NotSupportedException("BeliefPropagator.WriteSelection")
    End Sub

    ''' <summary>The sections of codes 13 to 17, which TypeCode selects.</summary>
    Private Sub WritePlotSection()
        ' Stand-in: the first commit holds no part of these sections and nothing beside their callers says what they write.
        Throw New NotSupportedException("BeliefPropagator.WritePlotSection")
    End Sub

    ''' <summary>The appendix, written when its panel flag (_hasAppendix) is set.</summary>
    Private Sub WriteAppendix()
        ' Stand-in: the first commit holds no part of the appendix and nothing beside its caller says what it writes.
        Throw New NotSupportedException("BeliefPropagator.WriteAppendix")
    End Sub

End Class
End Namespace
