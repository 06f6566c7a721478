Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanT

    ''' <summary>
    ''' Sizes the crossing codes (StageMap) and the subject rows (_subjects) that the crossing check and the
    ''' plots read, one entry for each entry of _looks (look 0 to NumStages + 1), each subject row
    ''' numbered by its look. Runs before the report is written.
    ''' </summary>
    Private Sub InitializeReport()
        ReDim StageMap(UBound(_looks))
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
    Private Sub ConvertBoundsToZ()
        SetFinalStageCount()
        GroupSequentialModule.ComputeConditionalPowers(_looks, _panelFrm)
    End Sub

    ''' <summary>
    ''' Simulates the rest of the trial from the looks that hold data (_looks(0).NumStagesData) and
    ''' writes its tables through WriteBoundaryTables.
    ''' </summary>
    Private Sub AdjustFutilityBounds()
        Dim rowCount As Integer
        WriteBoundaryTables(_looks(0).NumStagesData, rowCount)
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
            WriteSequentialReport(look, rowCount)
            CollectUpperBounds(look, rowCount)
            ComputeBoundaries(look, rowCount)
            WriteSummaryRows(look, rowCount)
            WriteSection(look, rowCount)
            AppendLookRows(look, rowCount)
            WriteStage(look, rowCount)
        Next look
        e = rowCount
        MarkBoundaryCrossings(lastLook)
        If Panels(166).V(0) <> 0 Then
            BuildInformationPlot(lastLook)
            ChartHelpers.PollForCancel()
        End If
        If Panels(109).V(0) <> 0 Then
            FillEfficacyPlot(lastLook)
            ChartHelpers.PollForCancel()
        End If
        If Panels(163).V(0) <> 0 Then
            BuildSampleSizePlot(lastLook)
            ChartHelpers.PollForCancel()
        End If
    End Sub

End Class
End Namespace
