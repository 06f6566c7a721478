Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonSM

    ''' <summary>
    ''' Sizes the crossing codes (BoundaryFlags) and the subject rows (_subjects) that the crossing check and the
    ''' plots read, one entry for each entry of _lookTypes (look 0 to NumStages + 1), each subject row
    ''' numbered by its look. Runs before the report is written.
    ''' </summary>
    Private Sub InitializeOutput()
        ReDim BoundaryFlags(UBound(_lookTypes))
        ReDim _subjects(UBound(_lookTypes))
        ' Each look's point is labelled by its row, the look number, as GSTwoSurv numbers its rows.
        For look As Integer = 1 To UBound(_subjects)
            _subjects(look).Row = look
            _subjects(look).SubjectNo = look
        Next look
    End Sub

    ''' <summary>
    ''' Runs once every boundary and nominal level is in _lookTypes: fills each look's conditional power
    ''' for every delta and its prior power, which the report writes for each look.
    ''' </summary>
    Private Sub ComputeCriticalPowers()
        SetFinalStages()
        GroupSequentialModule.ComputeConditionalPowers(_lookTypes, _panelForm)
    End Sub

    ''' <summary>
    ''' Simulates the rest of the trial from the looks that hold data (_lookTypes(0).NumStagesData) and
    ''' writes its tables through SimulateStage.
    ''' </summary>
    Private Sub ComputeConditionalTable()
        Dim rowCount As Integer
        SimulateStage(_lookTypes(0).NumStagesData, rowCount)
    End Sub

    ''' <summary>
    ''' Writes the report: for each look from d to the last look that holds data (_lookTypes(0).NumStagesData),
    ''' the look's sections in the order of the class's parts, then the boundary crossings of that last
    ''' look and the charts whose panel switch is on (information, time, stage, sample size, as
    ''' GSTwoSurv's ConfigureDesign orders them), polling for cancel between charts. e returns the row
    ''' count the last section left.
    ''' </summary>
    Private Sub RenderReport(ByVal d As Integer, ByRef e As Integer)
        Dim lastLook As Integer = _lookTypes(0).NumStagesData
        Dim rowCount As Integer
        For look As Integer = d To lastLook
            WriteStageReport(look, rowCount)
            WriteSpendingReport(look, rowCount)
            WriteBoundaryReport(look, rowCount)
            WriteStatsTable(look, rowCount)
            WriteReport(look, rowCount)
            ' The spending sections of the look's design: one for designs 1, 2, 4, 5, 7 and 8; three for
            ' designs 3, 6 and 9 when _exportMode is 0, else the first of them.
            Select Case _lookTypes(0).GSDesign
                Case 1, 2, 4, 5, 7, 8
                    WriteSpendingTables(0, look, rowCount)
                Case 3, 6, 9
                    WriteSpendingTables(1, look, rowCount)
                    If _exportMode = 0 Then
                        WriteSpendingTables(2, look, rowCount)
                        WriteSpendingTables(3, look, rowCount)
                    End If
            End Select
            WriteSpendRows(look, rowCount)
            WriteStageRow(look, rowCount)
        Next look
        e = rowCount
        CheckBoundaries(lastLook)
        If _panelObjects(166).V(0) <> 0 Then
            PlotInfoScale(lastLook)
            ChartHelpers.PollForCancel()
        End If
        If _panelObjects(163).V(0) <> 0 Then
            PlotZScale(lastLook)
            ChartHelpers.PollForCancel()
        End If
    End Sub

End Class
End Namespace
