Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropNI

    ''' <summary>
    ''' Sizes the crossing codes (StageFlags) and the subject rows (_subjects) that the crossing check and the
    ''' plots read, one entry for each entry of _looks (look 0 to NumStages + 1), each subject row
    ''' numbered by its look. Runs before the report is written.
    ''' </summary>
    Private Sub ResetReportSettings()
        ReDim StageFlags(UBound(_looks))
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
    Private Sub ComputePowerBounds()
        SetFinalStage()
        GroupSequentialModule.ComputeConditionalPowers(_looks, _panelForm)
    End Sub

    ''' <summary>
    ''' Simulates the rest of the trial from the looks that hold data (_looks(0).NumStagesData) and
    ''' writes its tables through WriteDesignResults.
    ''' </summary>
    Private Sub BuildSectionBReport()
        Dim rowCount As Integer
        WriteDesignResults(_looks(0).NumStagesData, rowCount)
    End Sub

    ''' <summary>
    ''' Writes the report: for each look from d to the last look that holds data (_looks(0).NumStagesData),
    ''' the look's sections in the order of the class's parts, then the boundary crossings of that last
    ''' look and the charts whose panel switch is on (information, time, stage, sample size, as
    ''' GSTwoSurv's ConfigureDesign orders them), polling for cancel between charts. e returns the row
    ''' count the last section left.
    ''' </summary>
    Private Sub RenderPlotSections(ByVal d As Integer, ByRef e As Integer)
        Dim lastLook As Integer = _looks(0).NumStagesData
        Dim rowCount As Integer
        For look As Integer = d To lastLook
            ReportStage(look, rowCount)
            WriteDesignReport(look, rowCount)
            WriteBoundaryReport(look, rowCount)
            UpdateMeanRows(look, rowCount)
            WriteRows(look, rowCount)
            ' The spending sections of the look's design: one for designs 1, 2, 4, 5, 7 and 8; three for
            ' designs 3, 6 and 9 when _compactOutput is 0, else the first of them.
            Select Case _looks(0).GSDesign
                Case 1, 2, 4, 5, 7, 8
                    WriteDesignRows(0, look, rowCount)
                Case 3, 6, 9
                    WriteDesignRows(1, look, rowCount)
                    If _compactOutput = 0 Then
                        WriteDesignRows(2, look, rowCount)
                        WriteDesignRows(3, look, rowCount)
                    End If
            End Select
            WritePowerReport(look, rowCount)
            WriteStage(look, rowCount)
        Next look
        e = rowCount
        FlagBoundaryCrossings(lastLook)
        If _panelObjects(166).V(0) <> 0 Then
            BuildGroupSeqPlotType3(lastLook)
            ChartHelpers.PollForCancel()
        End If
        If _panelObjects(109).V(0) <> 0 Then
            BuildGroupSequentialPlotOne(lastLook)
            ChartHelpers.PollForCancel()
        End If
        If _panelObjects(163).V(0) <> 0 Then
            BuildGroupSeqPlotType2(lastLook)
            ChartHelpers.PollForCancel()
        End If
    End Sub

End Class
End Namespace
