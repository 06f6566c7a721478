Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZ

    ''' <summary>
    ''' Marks looks 0 to _groupCount with the number of stages that hold data (_finalStep), which the report
    ''' writers read as NumStagesFinal. Runs after the boundaries and before the report.
    ''' </summary>
    Private Sub ApplyFinalStageCount()
        For i As Integer = 0 To _groupCount
            _looks(i).NumStagesFinal = _finalStep
        Next i
    End Sub

End Class
End Namespace
