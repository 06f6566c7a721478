Namespace Reporting
''' <summary>The separator the table titles put between a page label and a column label.</summary>
Module UpdateColDesig_VO
    Public Const _Space As String = " "
End Module
End Namespace
