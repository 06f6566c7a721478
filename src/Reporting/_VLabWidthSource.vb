Namespace Reporting
    ''' <summary>
    ''' Where a legend takes its label width from; the forms store the list index, 0 first.
    ''' </summary>
    Public Enum _VLabWidthSource
        ColumnsOrTitle = 0
    End Enum
End Namespace
