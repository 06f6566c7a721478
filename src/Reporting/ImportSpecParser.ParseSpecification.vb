Namespace Reporting
Partial Module ImportSpecParser

    ''' <summary>
    ''' Reads the macro file d and runs its statements. RunWithErrorDialog reports what fails.
    ''' </summary>
    Sub ParseSpecification(ByRef d As String)
        ' Stand-in: the first commit holds the statement runner (MacroRunner.RunMacroCommand) but not the table that turns a statement's words into its kind, so no macro file can be read.
        Throw New NotSupportedException("ImportSpecParser.ParseSpecification")
    End Sub

End Module
End Namespace
