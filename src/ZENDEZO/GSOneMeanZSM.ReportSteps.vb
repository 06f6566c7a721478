Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZSM

    ''' <summary>
    ''' Sizes the crossing codes (BoundaryCrossings) and the subject rows (SubjectTypes) that the crossing check and the
    ''' plots read, one entry for each entry of Looks (look 0 to NumStages + 1), each subject row
    ''' numbered by its look. Runs before the report is written.
    ''' </summary>
    Private Sub InitializeReportSections()
        ReDim BoundaryCrossings(UBound(Looks))
        ReDim SubjectTypes(UBound(Looks))
        ' Each look's point is labelled by its row, the look number, as GSTwoSurv numbers its rows.
        For look As Integer = 1 To UBound(SubjectTypes)
            SubjectTypes(look).Row = look
            SubjectTypes(look).SubjectNo = look
        Next look
    End Sub

    ''' <summary>
    ''' Runs once every boundary and nominal level is in Looks: fills each look's conditional power
    ''' for every delta and its prior power, which the report writes for each look.
    ''' </summary>
    Private Sub ComputePower()
        ResetFinalStages()
        GroupSequentialModule.ComputeConditionalPowers(Looks, OwnerPanel)
    End Sub

    ''' <summary>
    ''' Simulates the rest of the trial from the looks that hold data (Looks(0).NumStagesData) and
    ''' writes its tables through RunGroupSequentialSimulation.
    ''' </summary>
    Private Sub WriteStageDetails()
        Dim rowCount As Integer
        RunGroupSequentialSimulation(Looks(0).NumStagesData, rowCount)
    End Sub

    ''' <summary>
    ''' Writes the report: for each look from d to the last look that holds data (Looks(0).NumStagesData),
    ''' the look's sections in the order of the class's parts, then the boundary crossings of that last
    ''' look and the charts whose panel switch is on (information, time, stage, sample size, as
    ''' GSTwoSurv's ConfigureDesign orders them), polling for cancel between charts. e returns the row
    ''' count the last section left.
    ''' </summary>
    Private Sub WriteReport(ByVal d As Integer, ByRef e As Integer)
        Dim lastLook As Integer = Looks(0).NumStagesData
        Dim rowCount As Integer
        For look As Integer = d To lastLook
            WriteBoundaryTable(look, rowCount)
            WriteBoundaryReport(look, rowCount)
            WriteMeanTable(look, rowCount)
            WriteReportRow(look, rowCount)
            WriteSpendReport(look, rowCount)
            SetUpperBoundaries(look, rowCount)
            WriteLookRow(look, rowCount)
        Next look
        e = rowCount
        CheckBoundaries(lastLook)
        If _panelItems(166).V(0) <> 0 Then
            BuildInformationPlot(lastLook)
            ChartHelpers.PollForCancel()
        End If
        If _panelItems(163).V(0) <> 0 Then
            BuildSampleSizePlot(lastLook)
            ChartHelpers.PollForCancel()
        End If
    End Sub

End Class
End Namespace
