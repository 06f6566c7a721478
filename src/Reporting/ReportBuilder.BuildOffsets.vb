Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder
    Private Sub BuildOffsets()
        ' Upper bound is inclusive: ErrorTermIndex 5 gives indices 0-5, so StartIndex must not exceed
        ' ErrorTermIndex.
        Me.GroupKeys = New Integer(Me.ErrorTermIndex) {}
        For Hits = 1 To Config.StartIndex
            If Me.Flags(Hits) = 1 Then
                PatternTables.ResolveLabel(Me.Hits, Me.ErrorTermIndex, Me.Headers, Me.FactorStrings, Me.GroupKeys(Hits), Me.Grade)
            End If
        Next Hits
        ' Runs after the loop, overriding any resolved GroupKeys(1).
        If Me.OmitSecondFactor <> 0 Then
            Me.GroupKeys(1) = 4
        End If
    End Sub

End Class
End Namespace
