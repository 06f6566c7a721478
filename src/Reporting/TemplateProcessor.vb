Namespace Reporting

''' <summary>
''' Checks a user's model formula before the fit (PlotGenerator); not in the first commit.
''' </summary>
Friend Module TemplateProcessor

    Friend Function ValidateAndNormalize(ByVal parameterCount As Integer, ByVal parameterNames() As String, ByVal keywordCount As Integer, ByVal keywords() As String, ByRef formulaText As String, ByVal summaryLabel As String) As String
        ' Stand-in: the first commit holds no part of this check and its messages and rules come only from encoded string-table entries, so nothing says what it accepts.
        Throw New NotSupportedException("TemplateProcessor.ValidateAndNormalize")
    End Function

End Module
End Namespace
