Namespace ZENDEZO
Partial Public NotInheritable Class GSOneProp

    ''' <summary>
    ''' Marks looks 0 to Count with the number of stages that hold data (Threshold), which the report
    ''' writers read as NumStagesFinal. Runs after the boundaries and before the report.
    ''' </summary>
    Private Sub SetFinalStageCounts()
        For i As Integer = 0 To Count
            _looks(i).NumStagesFinal = Threshold
        Next i
    End Sub

End Class
End Namespace
