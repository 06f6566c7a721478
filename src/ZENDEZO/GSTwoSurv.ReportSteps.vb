Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv

    ''' <summary>
    ''' Sizes the crossing codes (ZTypes) that the crossing check and the plots read, one entry for each
    ''' entry of _looks (look 0 to NumStages + 1). Runs before the report is written; ConfigureDesign
    ''' sizes Subjects itself.
    ''' </summary>
    Private Sub InitializeReport()
        ReDim ZTypes(UBound(_looks))
    End Sub

    ''' <summary>
    ''' Runs once every boundary and nominal level is in _looks: fills each look's conditional power
    ''' for every delta and its prior power, which the report writes for each look.
    ''' </summary>
    Private Sub FinishBoundaries()
        SetFinalStageCounts()
        GroupSequentialModule.ComputeConditionalPowers(_looks, PanelForm)
    End Sub

    ''' <summary>
    ''' Simulates the rest of the trial from the looks that hold data (_looks(0).NumStagesData) and
    ''' writes its tables through ReportStageBoundaries.
    ''' </summary>
    Private Sub ComputeEffectSizes()
        Dim rowCount As Integer
        ReportStageBoundaries(_looks(0).NumStagesData, rowCount)
    End Sub

    ''' <summary>
    ''' Writes the report: for each look from d to the last look that holds data (_looks(0).NumStagesData),
    ''' the look's sections in the order of the class's parts, then the boundary crossings of that last
    ''' look and the charts whose panel switch is on (information, time, stage, sample size, as
    ''' GSTwoSurv's ConfigureDesign orders them), polling for cancel between charts. e returns the row
    ''' count the last section left.
    ''' </summary>
    Private Sub RenderReport(ByVal d As Integer, ByRef e As Integer)
        Dim lastLook As Integer = _looks(0).NumStagesData
        Dim rowCount As Integer
        For look As Integer = d To lastLook
            WriteStageReport(look, rowCount)
            WriteBoundaryReport(look, rowCount)
            WriteBoundaryTable(look, rowCount)
            WriteSummaryRows(look, rowCount)
            WriteDetailRows(look, rowCount)
            ' The spending sections of the look's design: one for designs 1, 2, 4, 5, 7 and 8; three for
            ' designs 3, 6 and 9 when _hideDetails is 0, else the first of them.
            Select Case _looks(0).GSDesign
                Case 1, 2, 4, 5, 7, 8
                    WriteDesignRows(0, look, rowCount)
                Case 3, 6, 9
                    WriteDesignRows(1, look, rowCount)
                    If _hideDetails = 0 Then
                        WriteDesignRows(2, look, rowCount)
                        WriteDesignRows(3, look, rowCount)
                    End If
            End Select
            WriteSpendRows(look, rowCount)
            WriteStageRow(look, rowCount)
        Next look
        e = rowCount
        CheckBoundaries(lastLook)
        ConfigureDesign(lastLook)
    End Sub

End Class
End Namespace
