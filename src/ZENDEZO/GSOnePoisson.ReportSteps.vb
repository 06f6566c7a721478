Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoisson

    ''' <summary>
    ''' Sizes the crossing codes (BoundaryFlags) and the subject rows (_subjectTypes) that the crossing check and the
    ''' plots read, one entry for each entry of Looks (look 0 to NumStages + 1), each subject row
    ''' numbered by its look. Runs before the report is written.
    ''' </summary>
    Private Sub InitializeOutputs()
        ReDim BoundaryFlags(UBound(Looks))
        ReDim _subjectTypes(UBound(Looks))
        ' Each look's point is labelled by its row, the look number, as GSTwoSurv numbers its rows.
        For look As Integer = 1 To UBound(_subjectTypes)
            _subjectTypes(look).Row = look
            _subjectTypes(look).SubjectNo = look
        Next look
    End Sub

    ''' <summary>
    ''' Runs once every boundary and nominal level is in Looks: fills each look's conditional power
    ''' for every delta and its prior power, which the report writes for each look.
    ''' </summary>
    Private Sub FinishBoundaries()
        SetFinalStageCount()
        GroupSequentialModule.ComputeConditionalPowers(Looks, _panelForm)
    End Sub

    ''' <summary>
    ''' Simulates the rest of the trial from the looks that hold data (Looks(0).NumStagesData) and
    ''' writes its tables through RunPoissonSimulation.
    ''' </summary>
    Private Sub OBTSearchOver()
        Dim rowCount As Integer
        RunPoissonSimulation(Looks(0).NumStagesData, rowCount)
    End Sub

    ''' <summary>
    ''' Writes the report: for each look from d to the last look that holds data (Looks(0).NumStagesData),
    ''' the look's sections in the order of the class's parts, then the boundary crossings of that last
    ''' look and the charts whose panel switch is on (information, time, stage, sample size, as
    ''' GSTwoSurv's ConfigureDesign orders them), polling for cancel between charts. e returns the row
    ''' count the last section left.
    ''' </summary>
    Private Sub RenderReport(ByVal d As Integer, ByRef e As Integer)
        Dim lastLook As Integer = Looks(0).NumStagesData
        Dim rowCount As Integer
        For look As Integer = d To lastLook
            ReportStage(look, rowCount)
            WritePoissonBoundaryTable(look, rowCount)
            WriteBoundaryReport(look, rowCount)
            WriteMeanRows(look, rowCount)
            WriteRow(look, rowCount)
            ComputeBoundaries(look, rowCount)
            WritePeriod(look, rowCount)
            WriteStage(look, rowCount)
        Next look
        e = rowCount
        CheckBoundaries(lastLook)
        If PanelObjects(166).V(0) <> 0 Then
            PlotGroupSeqInformation(lastLook)
            ChartHelpers.PollForCancel()
        End If
        If PanelObjects(163).V(0) <> 0 Then
            PlotGroupSeqSampleSize(lastLook)
            ChartHelpers.PollForCancel()
        End If
    End Sub

End Class
End Namespace
