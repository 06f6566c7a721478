Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanT

    ''' <summary>
    ''' Marks looks 0 to ItemCount with the number of stages that hold data (MaxStages), which the report
    ''' writers read as NumStagesFinal. Runs after the boundaries and before the report.
    ''' </summary>
    Private Sub SetFinalStageCount()
        For i As Integer = 0 To ItemCount
            _looks(i).NumStagesFinal = MaxStages
        Next i
    End Sub

End Class
End Namespace
