Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansT

    ''' <summary>
    ''' Sizes the crossing codes (StageIndexMap) and the subject rows (_subjects) that the crossing check and the
    ''' plots read, one entry for each entry of _looks (look 0 to NumStages + 1), each subject row
    ''' numbered by its look. Runs before the report is written.
    ''' </summary>
    Private Sub ResetOutput()
        ReDim StageIndexMap(UBound(_looks))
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
    Private Sub CalculatePower()
        SetFinalStages()
        GroupSequentialModule.ComputeConditionalPowers(_looks, _panelForm)
    End Sub

    ''' <summary>
    ''' Simulates the rest of the trial from the looks that hold data (_looks(0).NumStagesData) and
    ''' writes its tables through BuildBoundaryReport.
    ''' </summary>
    Private Sub BuildRangeOutput()
        Dim rowCount As Integer
        BuildBoundaryReport(_looks(0).NumStagesData, rowCount)
    End Sub

    ''' <summary>
    ''' Writes the report: for each look from d to the last look that holds data (_looks(0).NumStagesData),
    ''' the look's sections in the order of the class's parts, then the boundary crossings of that last
    ''' look and the charts whose panel switch is on (information, time, stage, sample size, as
    ''' GSTwoSurv's ConfigureDesign orders them), polling for cancel between charts. e returns the row
    ''' count the last section left.
    ''' </summary>
    Private Sub WriteReportPages(ByVal d As Integer, ByRef e As Integer)
        Dim lastLook As Integer = _looks(0).NumStagesData
        Dim rowCount As Integer
        For look As Integer = d To lastLook
            WriteStageReport(look, rowCount)
            WriteBoundaryReport(look, rowCount)
            WriteTwoMeansBoundaries(look, rowCount)
            WriteDesignReport(look, rowCount)
            WriteSummaryTable(look, rowCount)
            WriteGroupTable(look, rowCount)
            ' The spending sections of the look's design: one for designs 1, 2, 4, 5, 7 and 8; three for
            ' designs 3, 6 and 9 when _reportMode is 0, else the first of them.
            Select Case _looks(0).GSDesign
                Case 1, 2, 4, 5, 7, 8
                    WriteTwoMeansReport(0, look, rowCount)
                Case 3, 6, 9
                    WriteTwoMeansReport(1, look, rowCount)
                    If _reportMode = 0 Then
                        WriteTwoMeansReport(2, look, rowCount)
                        WriteTwoMeansReport(3, look, rowCount)
                    End If
            End Select
            ProcessPeriod(look, rowCount)
            WriteStageRow(look, rowCount)
        Next look
        e = rowCount
        MarkBoundaryCrossings(lastLook)
        If _panelObjects(166).V(0) <> 0 Then
            PrepareGroupSequentialPlot(lastLook)
            ChartHelpers.PollForCancel()
        End If
        If _panelObjects(163).V(0) <> 0 Then
            BuildGroupSequentialPlot2(lastLook)
            ChartHelpers.PollForCancel()
        End If
    End Sub

End Class
End Namespace
