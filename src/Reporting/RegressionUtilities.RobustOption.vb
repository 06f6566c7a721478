Namespace Reporting
Partial Module RegressionUtilities

    Partial Structure RobustType
        ''' <summary>The robust procedure chosen (0 to 3) that the regression report names.</summary>
        Dim Opt As Integer
    End Structure

End Module
End Namespace
