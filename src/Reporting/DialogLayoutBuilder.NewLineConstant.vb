Namespace Reporting
Partial Module DialogLayoutBuilder
    ''' <summary>Separates the choices of a list line, one a line.</summary>
    Private Const NL As String = ControlChars.NewLine
End Module
End Namespace
