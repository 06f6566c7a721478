Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZSM

    ''' <summary>
    ''' Marks looks 0 to LastIndex with the number of stages that hold data (FirstIndex), which the report
    ''' writers read as NumStagesFinal. Runs after the boundaries and before the report.
    ''' </summary>
    Private Sub ResetFinalStages()
        For i As Integer = 0 To LastIndex
            Looks(i).NumStagesFinal = FirstIndex
        Next i
    End Sub

End Class
End Namespace
