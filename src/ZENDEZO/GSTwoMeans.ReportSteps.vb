Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeans

    ''' <summary>
    ''' Sizes the crossing codes (_boundaryCrossed) and the subject rows (_subjects) that the crossing check and the
    ''' plots read, one entry for each entry of _looks (look 0 to NumStages + 1), each subject row
    ''' numbered by its look. Runs before the report is written.
    ''' </summary>
    Private Sub ResetOutputTables()
        ReDim _boundaryCrossed(UBound(_looks))
        ReDim _subjects(UBound(_looks))
        ' Each look's point is labelled by its row, the look number, as GSTwoSurv numbers its rows.
        For look As Integer = 1 To UBound(_subjects)
            _subjects(look).Row = look
            _subjects(look).SubjectNo = look
        Next look
    End Sub

    ''' <summary>
    ''' Runs once every boundary and nominal level is in _looks: fills each look's conditional power
    ''' for every delta and its prior power, which the report writes for each look.
    ''' </summary>
    Private Sub FixBoundaryFlip()
        SetFinalStages()
        GroupSequentialModule.ComputeConditionalPowers(_looks, _panel)
    End Sub

    Private Sub DropRepeatAnalysesForLine()
        ' Stand-in: the first commit holds no part of this section and nothing beside its caller says what it computes.
        Throw New NotSupportedException("GSTwoMeans.DropRepeatAnalysesForLine")
    End Sub

    ''' <summary>
    ''' Writes the report: for each look from d to the last look that holds data (_looks(0).NumStagesData),
    ''' the look's sections in the order of the class's parts, then the boundary crossings of that last
    ''' look and the charts whose panel switch is on (information, time, stage, sample size, as
    ''' GSTwoSurv's ConfigureDesign orders them), polling for cancel between charts. e returns the row
    ''' count the last section left.
    ''' </summary>
    Private Sub BuildReport(ByVal d As Integer, ByRef e As Integer)
        Dim lastLook As Integer = _looks(0).NumStagesData
        Dim rowCount As Integer
        For look As Integer = d To lastLook
            WriteStageReport(look, rowCount)
            WriteGroupSequentialReport(look, rowCount)
            WriteBoundaryReport(look, rowCount)
            BuildSummaryRows(look, rowCount)
            BuildInfoRows(look, rowCount)
            ProcessDeletions(look, rowCount)
            WriteLookRow(look, rowCount)
            ' The spending sections of the look's design: one for designs 1, 2, 4, 5, 7 and 8; three for
            ' designs 3, 6 and 9 when OutputMode is 0, else the first of them.
            Select Case _looks(0).GSDesign
                Case 1, 2, 4, 5, 7, 8
                    WriteSpendingTable(0, look, rowCount)
                Case 3, 6, 9
                    WriteSpendingTable(1, look, rowCount)
                    If OutputMode = 0 Then
                        WriteSpendingTable(2, look, rowCount)
                        WriteSpendingTable(3, look, rowCount)
                    End If
            End Select
        Next look
        e = rowCount
        CheckBoundaries(lastLook)
        If _panelObjects(166).V(0) <> 0 Then
            BuildInformationPlot(lastLook)
            ChartHelpers.PollForCancel()
        End If
        If _panelObjects(109).V(0) <> 0 Then
            BuildEfficacyPlot(lastLook)
            ChartHelpers.PollForCancel()
        End If
        If _panelObjects(163).V(0) <> 0 Then
            BuildBoundaryPlot(lastLook)
            ChartHelpers.PollForCancel()
        End If
    End Sub

End Class
End Namespace
