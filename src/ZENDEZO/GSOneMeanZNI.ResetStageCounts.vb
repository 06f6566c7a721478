Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZNI

    ''' <summary>
    ''' Marks looks 0 to LookCount with the number of stages that hold data (_completedStages), which the report
    ''' writers read as NumStagesFinal. Runs after the boundaries and before the report.
    ''' </summary>
    Private Sub ResetStageCounts()
        For i As Integer = 0 To LookCount
            Looks(i).NumStagesFinal = _completedStages
        Next i
    End Sub

End Class
End Namespace
