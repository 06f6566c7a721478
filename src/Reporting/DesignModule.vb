' Declares two value types of seven Integer fields each, with no behaviour; every field starts at
' zero until assigned.
Namespace Reporting
Module DesignModule

    Public Structure DesignOptions
        Dim Sequences As Integer
        Dim Periods As Integer
        Dim Subjects As Integer
        Dim Treatments As Integer
        Dim Replicates As Integer
        Dim Groups As Integer
        Dim Stages As Integer
    End Structure

    ''' <summary>
    ''' Shares field names with DesignOptions but is a separate type, so values move between them
    ''' field by field.
    ''' </summary>
    Public Structure AltDesignOptions
        Dim Trials As Integer
        Dim Periods As Integer
        Dim Iterations As Integer
        Dim Sequences As Integer
        Dim Steps As Integer
        Dim Limit As Integer
        Dim Index As Integer
    End Structure
End Module
End Namespace
