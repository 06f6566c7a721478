Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissons

    ''' <summary>
    ''' Sizes the crossing codes (ZTypes) and the subject rows (Subjects) that the crossing check and the
    ''' plots read, one entry for each entry of _looks (look 0 to NumStages + 1), each subject row
    ''' numbered by its look. Runs before the report is written.
    ''' </summary>
    Private Sub PreChartRoutine()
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
    Private Sub OutputRoutine()
        SetFinalStages()
        GroupSequentialModule.ComputeConditionalPowers(_looks, PanelForm)
    End Sub

    ''' <summary>
    ''' Simulates the rest of the trial from the looks that hold data (_looks(0).NumStagesData) and
    ''' writes its tables through ComputeGroupSequentialPower.
    ''' </summary>
    Private Sub SampFutility()
        Dim rowCount As Integer
        ComputeGroupSequentialPower(_looks(0).NumStagesData, rowCount)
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
            WriteStageSummary(look, rowCount)
            WriteBoundaryRows(look, rowCount)
            ReportStageBoundaries(look, rowCount)
            WriteFirstSection(look, rowCount)
            WritePoissonRows(look, rowCount)
            ' The spending sections of the look's design: one for designs 1, 2, 4, 5, 7 and 8; three for
            ' designs 3, 6 and 9 when SuppressOutput is 0, else the first of them.
            Select Case _looks(0).GSDesign
                Case 1, 2, 4, 5, 7, 8
                    WriteGroupReport(0, look, rowCount)
                Case 3, 6, 9
                    WriteGroupReport(1, look, rowCount)
                    If SuppressOutput = 0 Then
                        WriteGroupReport(2, look, rowCount)
                        WriteGroupReport(3, look, rowCount)
                    End If
            End Select
            WriteLookupReport(look, rowCount)
            WriteStageReport(look, rowCount)
        Next look
        e = rowCount
        EvaluateBoundaries(lastLook)
        If _panelObjects(166).V(0) <> 0 Then
            BuildFutilityPlot(lastLook)
            ChartHelpers.PollForCancel()
        End If
        If _panelObjects(109).V(0) <> 0 Then
            ProbScaleEffPlotArrays(lastLook)
            ChartHelpers.PollForCancel()
        End If
        If _panelObjects(163).V(0) <> 0 Then
            BuildEfficacyPlot(lastLook)
            ChartHelpers.PollForCancel()
        End If
    End Sub

End Class
End Namespace
