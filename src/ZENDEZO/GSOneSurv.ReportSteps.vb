Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurv

    ''' <summary>
    ''' Sizes the crossing codes (StageMap) and the subject rows (_subjects) that the crossing check and the
    ''' plots read, one entry for each entry of Looks (look 0 to NumStages + 1), each subject row
    ''' numbered by its look. Runs before the report is written.
    ''' </summary>
    Private Sub ResetReportState()
        ReDim StageMap(UBound(Looks))
        ReDim _subjects(UBound(Looks))
        ' Each look's point is labelled by its row, the look number, as GSTwoSurv numbers its rows.
        For look As Integer = 1 To UBound(_subjects)
            _subjects(look).Row = look
            _subjects(look).SubjectNo = look
        Next look
    End Sub

    ''' <summary>
    ''' Runs once every boundary and nominal level is in Looks: fills each look's conditional power
    ''' for every delta and its prior power, which the report writes for each look.
    ''' </summary>
    Private Sub RunBoundaryCalculations()
        SetFinalStages()
        GroupSequentialModule.ComputeConditionalPowers(Looks, _panelForm)
    End Sub

    ''' <summary>
    ''' Simulates the rest of the trial from the looks that hold data (Looks(0).NumStagesData) and
    ''' writes its tables through BuildSequentialReport.
    ''' </summary>
    Private Sub ComputeTrend()
        Dim rowCount As Integer
        BuildSequentialReport(Looks(0).NumStagesData, rowCount)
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
            WriteStageReport(look, rowCount)
            ProcessLook(look, rowCount)
            WriteSummaryRows(look, rowCount)
            WriteRow(look, rowCount)
            ' The spending sections of the look's design: one for designs 1, 2, 4, 5, 7 and 8; three for
            ' designs 3, 6 and 9 when HideDetails is 0, else the first of them.
            Select Case Looks(0).GSDesign
                Case 1, 2, 4, 5, 7, 8
                    WriteSpendingReport(0, look, rowCount)
                Case 3, 6, 9
                    WriteSpendingReport(1, look, rowCount)
                    If HideDetails = 0 Then
                        WriteSpendingReport(2, look, rowCount)
                        WriteSpendingReport(3, look, rowCount)
                    End If
            End Select
            WriteItemRows(look, rowCount)
            WriteStage(look, rowCount)
        Next look
        e = rowCount
        MarkBoundaryCrossings(lastLook)
        If PanelObjects(166).V(0) <> 0 Then
            BuildInformationPlot(lastLook)
            ChartHelpers.PollForCancel()
        End If
        If PanelObjects(350).V(0) <> 0 Then
            BuildPlotData(lastLook)
            ChartHelpers.PollForCancel()
        End If
        If PanelObjects(109).V(0) <> 0 Then
            BuildGroupSequentialPlot1(lastLook)
            ChartHelpers.PollForCancel()
        End If
        If PanelObjects(163).V(0) <> 0 Then
            BuildBoundaryPlot(lastLook)
            ChartHelpers.PollForCancel()
        End If
    End Sub

End Class
End Namespace
