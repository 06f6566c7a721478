Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZ

    ''' <summary>
    ''' Sizes the crossing codes (ZTypes) and the subject rows (Subjects) that the crossing check and the
    ''' plots read, one entry for each entry of _looks (look 0 to NumStages + 1), each subject row
    ''' numbered by its look. Runs before the report is written.
    ''' </summary>
    Private Sub ResetOutput()
        ReDim ZTypes(UBound(_looks))
        ReDim Subjects(UBound(_looks))
        ' Each look's point is labelled by its row, the look number, as GSTwoSurv numbers its rows.
        For look As Integer = 1 To UBound(Subjects)
            Subjects(look).Row = look
            Subjects(look).SubjectNo = look
        Next look
    End Sub

    ''' <summary>
    ''' Runs once every boundary and nominal level is in _looks: fills each look's conditional power
    ''' for every delta and its prior power, which the report writes for each look.
    ''' </summary>
    Private Sub FinalizeTables()
        ApplyFinalStageCount()
        GroupSequentialModule.ComputeConditionalPowers(_looks, ParentPanel)
    End Sub

    ''' <summary>
    ''' Simulates the rest of the trial from the looks that hold data (_looks(0).NumStagesData) and
    ''' writes its tables through ComputeStagePower.
    ''' </summary>
    Private Sub ShowExtraOutput()
        Dim rowCount As Integer
        ComputeStagePower(_looks(0).NumStagesData, rowCount)
    End Sub

    ''' <summary>
    ''' Writes the report: for each look from d to the last look that holds data (_looks(0).NumStagesData),
    ''' the look's sections in the order of the class's parts, then the boundary crossings of that last
    ''' look and the charts whose panel switch is on (information, time, stage, sample size, as
    ''' GSTwoSurv's ConfigureDesign orders them), polling for cancel between charts. e returns the row
    ''' count the last section left.
    ''' </summary>
    Private Sub GenerateReport(ByVal d As Integer, ByRef e As Integer)
        Dim lastLook As Integer = _looks(0).NumStagesData
        Dim rowCount As Integer
        For look As Integer = d To lastLook
            WriteStageReport(look, rowCount)
            WriteDesignSection(look, rowCount)
            PrintBoundaryReport(look, rowCount)
            GetLookUpData1(look, rowCount)
            GetLookUpDataOut(look, rowCount)
            ComputeUpperBounds(look, rowCount)
            WriteDeletionSummary(look, rowCount)
            WriteStage(look, rowCount)
        Next look
        e = rowCount
        EvaluateBoundaries(lastLook)
        If _panelObjects(166).V(0) <> 0 Then
            BuildPrimaryGroupSeqPlot(lastLook)
            ChartHelpers.PollForCancel()
        End If
        If _panelObjects(166).V(0) <> 0 Then
            BuildAlternateGroupSeqPlot(lastLook)
            ChartHelpers.PollForCancel()
        End If
    End Sub

End Class
End Namespace
