Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoisson

    ''' <summary>
    ''' Marks looks 0 to Limit with the number of stages that hold data (Anchor), which the report
    ''' writers read as NumStagesFinal. Runs after the boundaries and before the report.
    ''' </summary>
    Private Sub SetFinalStageCount()
        For i As Integer = 0 To Limit
            Looks(i).NumStagesFinal = Anchor
        Next i
    End Sub

End Class
End Namespace
