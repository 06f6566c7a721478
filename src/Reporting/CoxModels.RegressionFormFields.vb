Namespace Reporting

Partial Module CoxModels

    Partial Structure RegressionOutput
        ''' <summary>The coefficient table's form code that DiagnosticAccuracyModel.BuildReport reads; 2 adds the titled columns. Nothing in the first commit sets it.</summary>
        Public RegForm As Integer
        ''' <summary>The title BuildReport writes in those columns.</summary>
        Public RegTitle As String
    End Structure

End Module
End Namespace
